''' <summary>
''' Routes general-ledger commands from the main MDI window's buttons, menu items and check items to
''' the ledger forms, and keeps those items' check and enabled state in step with what is open.
''' GLNavigationButtons is the central dispatcher: it stores the pressed name in sTableList, clears
''' the listed check items through cmdCheck and checks the chosen ones. It then tests the user's
''' access right and either docks an MDI child or shows a modal dialog, after which ActiveMDICheck
''' re-checks the item of the still-active child. Table-list buttons also record sCheckTable, which
''' ActiveMDICheck later reads, and GLShown reads sTableList to decide which edit buttons to enable.
''' ShowLabelsGL walks a form's control tree to load captions from the ledger language file, and
''' every routine except GLNavigationButtons wraps its body in a Try with an empty Catch, so a
''' failure leaves the screen as far as it got.
''' </summary>
Module modCCGL
    ''' <summary>
    ''' Holds the last name passed to GLNavigationButtons, written on every call before dispatch;
    ''' GLShown reads it to choose the button set for frmTablesList.
    ''' </summary>
    Dim sTableList As String
    ''' <summary>
    ''' Holds the name of the last table-list button opened (cmd714 to cmd720, cmd741, cmd742); only
    ''' those cases write it and it keeps its value across later dialog calls, so ActiveMDICheck can
    ''' restore the right check items while the table list stays the active child.
    ''' </summary>
    Dim sCheckTable As String
    ''' <summary>
    ''' Section name in the language file for ShowLabelsGL; it is set whenever a control whose name
    ''' starts with "frm" is visited and reused for every descendant, so controls inside nested
    ''' panels are looked up under their form's section.
    ''' </summary>
    Private sFormName As String = String.Empty
#Region "Funtion to Comman Call from common screen "
    ' for common buttons
    Sub GLOpenButton(ByVal sTable As String)
        ' Dispatches the common Open button to the edit routine of the form named by sTable; an
        ' unknown name does nothing and any exception from the form is discarded.
        Try
            Select Case sTable
                Case "frmRecording"
                    frmRecording.EditLine()    ' to edit data in grid
                Case "frmChartOfAcct"
                    frmChartOfAcct.EditLine()
                Case "frmTablesList"
                    frmTablesList.EditMenu()
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Forwards the common New button by form name; for the chart of accounts the global g_sTSB
    ''' value is converted to a string and passed to AddLine, and unknown names are ignored.
    ''' </summary>
    Sub GLNewButton(ByVal sTable As String)
        Try
            Select Case sTable
                Case "frmRecording"
                    frmRecording.AddLine()     ' to add new blank line to grid
                Case "frmChartOfAcct"
                    frmChartOfAcct.AddLine(CStr(globalVarsGL.g_sTSB))     ' to add new blank line to grid
                Case "frmTablesList"
                    frmTablesList.AddNewLine()
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Only frmRecording takes part in the shared Save button; for the chart of accounts or the
    ''' table list this call does nothing.
    ''' </summary>
    Sub GLSaveButton(ByVal sTable As String)
        Try
            Select Case sTable
                Case "frmRecording"
                    frmRecording.SaveLine()   ' to Save data from grid using stored procedures
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Forwards Delete by form name, using DeleteMenu for the table list and DeleteLine for the
    ''' other two forms.
    ''' </summary>
    Sub GLDeleteButton(ByVal sTable As String)
        Try
            Select Case sTable
                Case "frmRecording"
                    frmRecording.DeleteLine()  'to delete the data
                Case "frmChartOfAcct"
                    frmChartOfAcct.DeleteLine()
                Case "frmTablesList"
                    frmTablesList.DeleteMenu()
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Unchecks the listed main-window items so that, when called first in GLNavigationButtons,
    ''' only the items set afterwards show as checked.
    ''' </summary>
    Sub cmdCheck()
        Try
            With frmMain
                .cmd70.Checked = False      'Recording
                .cmd71.Checked = False      'Print Financial Statement
                .cmd721.Checked = False     'Copy GL Data between Companies
                .cmd730.Checked = False     'Transfer YearEnd Balances
                .cmd731.Checked = False     'Foreign Currency Translation
                .cmd733.Checked = False     'Copy Expected Budgets
                .cmd734.Checked = False     'Recalculate Reporting Lines
                .cmd735.Checked = False     'Remove Fixed VAT Status
                .cmd74.Checked = False      'General Ledger
                .cmd75.Checked = False      'General Ledger
                .cmd722.Checked = False     'Journals
                .cmd725.Checked = False     'Turnover Sheet
                .cmd78.Checked = False      'Turnover Sheet
                .cmd724.Checked = False     'Lost Accounts (YTD Turnover)
                .cmd79.Checked = False      'VAT Overview
                .cmd72.Checked = False      'Chart Of Accounts
                .cmd73.Checked = False      'Acct - Rep. Line System
                .cmd726.Checked = False     'Budget List
                .cmd711.Checked = False     'Budget report
                .cmd712.Checked = False     'Budget/ Expected Control report
                .cmd729.Checked = False     'General Ledger Journal
                .cmd723.Checked = False     'General Ledger Journal
                .cmd710.Checked = False     'Recapitulation List
                .cmd739.Checked = False     'Budget / Exepectd Control Report PH
                .cmd713.Checked = False     'General Ledger Settings
                .cmd727.Checked = False     'Table Lists
                .cmd714.Checked = False     'Company Departments
                .cmd715.Checked = False     'Expense Allocation Keys
                .cmd728.Checked = False     'Recording Templates
                .cmd718.Checked = False     'Budgets
                .cmd716.Checked = False     'Expence Units
                .cmd720.Checked = False     'Reporting-Lines
                .cmd717.Checked = False     'Periodical Recordings
                .cmd740.Checked = False     'Filters
                .cmd741.Checked = False     'Serial Letters
                .cmd742.Checked = False     'Averages
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Re-checks the main-window items that belong to the active MDI child after a modal dialog has
    ''' cleared its own item. For the table list the choice depends on sCheckTable, e.g. "cmd716"
    ''' checks cmd728 and cmd716, while "cmd719" checks only cmd728; frmChartOfAcct maps to cmd713,
    ''' not cmd72.
    ''' </summary>
    Private Sub ActiveMDICheck()
        Dim strForm As String
        Try
            ' When no MDI child is open ActiveMdiChild is Nothing, reading Name throws and the
            ' empty Catch ends the routine with no item checked.
            strForm = frmMain.ActiveMdiChild.Name

            Select Case strForm
                Case "frmRecording"
                    frmMain.cmd70.Checked = True
                Case "frmChartOfAcct"
                    frmMain.cmd713.Checked = True
                Case "frmTablesList"
                    Select Case sCheckTable
                        Case "cmd714"
                            frmMain.cmd727.Checked = True
                            frmMain.cmd714.Checked = True
                        Case "cmd715"
                            frmMain.cmd727.Checked = True
                            frmMain.cmd715.Checked = True
                        Case "cmd716"
                            frmMain.cmd728.Checked = True
                            frmMain.cmd716.Checked = True
                        Case "cmd717"
                            frmMain.cmd728.Checked = True
                            frmMain.cmd717.Checked = True
                        Case "cmd718"
                            frmMain.cmd728.Checked = True
                            frmMain.cmd718.Checked = True
                        Case "cmd719"
                            frmMain.cmd728.Checked = True
                        Case "cmd720"
                            frmMain.cmd728.Checked = True
                            frmMain.cmd720.Checked = True
                    End Select
                ' frmCostStatementMatrix matches but sets nothing, so no item stays checked for
                ' it.
                Case "frmCostStatementMatrix"

            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens the recording screen directly, with the same steps as the cmd70 case in
    ''' GLNavigationButtons but without clearing other check items first.
    ''' </summary>
    Sub CallRecording()
        Dim strMessage As String
        Dim strTemp As String
        Try
            ' The check is set before the trustee test, so a refused trustee still leaves cmd70
            ' checked.
            frmMain.cmd70.Checked = True
            ' Trustees are refused with message 395 and a beep before the access right is
            ' consulted.
            If CheckIfTrustee() Then
                strMessage = g_Messages.ShowMessage(395)
                Beep()
                MsgBox(strMessage, MsgBoxStyle.Exclamation, frmMain.Text)
                Exit Sub
            ElseIf g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.11.00.000", -1, 0) Then
                ' Only when the user holds the recording right is the form opened; the SQL filter
                ' is emptied and Sort set to 0 before Show.
                globalVarsGL.g_sSQLFilter = ""
                ' DisposeChildControls is called before the new child is attached, as in every
                ' case here that docks an MDI child.
                DisposeChildControls()
                frmRecording.MdiParent = frmMain
                g_GLDataFunctions.Sort = 0
                frmRecording.Show()
                frmRecording.Activate()
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region
#Region "Functions that came from cmd event of old code"
    ''' <summary>
    ''' Central dispatcher for ledger command buttons; sName is the button name and bPrev, read only
    ''' by cmd74 and cmd75, runs the report without showing its dialog. Dialog cases follow one
    ''' order: check items, access test, optional MLG005 entry check, modal dialog, Dispose,
    ''' ActiveMDICheck, uncheck; cases that dock an MDI child leave their items checked. It has no
    ''' outer Try, so an exception outside the inner Try blocks reaches the caller.
    ''' </summary>
    Public Sub GLNavigationButtons(ByVal sName As String, Optional ByVal bPrev As Boolean = False)
        Dim strTemp As String
        Dim bPeriod As Boolean
        Dim bCheck As Boolean
        Dim dtmStart As DateTime
        Dim dtmEnd As DateTime
        Dim lngUserID As Long
        Dim strForm As String
        Dim intX As Short
        Dim strMessage As String
        Dim strMessage2 As String
        Dim strMessage3 As String
        Dim blnReturn As Boolean
        Dim boolAhead As Boolean
        lngUserID = globalvars.g_lUserNr ' Getting User id
        ' Recorded before dispatch so that GLShown can later read which button was pressed.
        sTableList = sName
        ' Clearing first means the Checked = True lines below are the only check marks left, apart
        ' from those ActiveMDICheck restores.
        cmdCheck()
        Select Case sName
            ' Same steps as CallRecording, after the other items have been cleared.
            Case "cmd70"
                frmMain.cmd70.Checked = True
                If CheckIfTrustee() Then
                    strMessage = g_Messages.ShowMessage(395)
                    Beep()
                    MsgBox(strMessage, MsgBoxStyle.Exclamation, frmMain.Text)
                    Exit Sub
                ElseIf g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.11.00.000", -1, 0) Then
                    globalVarsGL.g_sSQLFilter = ""
                    DisposeChildControls()
                    frmRecording.MdiParent = frmMain
                    g_GLDataFunctions.Sort = 0
                    frmRecording.Show()
                    frmRecording.Activate()
                End If
            Case "cmd71"
                frmMain.cmd71.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.90.01.000", 0, 0) Then
                    If g_DataEx.IsItOkayToEnter("MLG005", "-1", bMango) Then
                        If g_DataEx.IsItOkayToEnter("MLG005", "-1", bMango) Then
                            frmFilterGrp.lblFormName.Text = F.StripULine(frmMain.cmd71.Text)
                            ' chkWhatRoutine is preset False here, while the cmd732 and mnu4_0
                            ' paths set it True; the label takes the pressed item's caption
                            ' through StripULine.
                            frmFilterGrp.chkWhatRoutine.Checked = False
                            frmFilterGrp.ShowDialog()
                            ' Disposing the default instance after each modal run means the next
                            ' use of frmFilterGrp gets a fresh form, so the presets above are
                            ' always written to a new instance.
                            frmFilterGrp.Dispose()
                            bCheck = g_DataEx.ExitOpenForms("MLG005", "-1", "")
                        End If
                        bCheck = g_DataEx.ExitOpenForms("MLG005", "-1", "")
                    End If
                End If
                ' The dialog is modal, so it has closed by now; ActiveMDICheck re-checks the
                ' active child's items before this case's own mark is removed.
                ActiveMDICheck()
                frmMain.cmd71.Checked = False
            Case "cmd721"
                frmMain.cmd721.Checked = True
                ' Copying GL data is refused to trustees with message 395, in the same way as
                ' recording.
                If CheckIfTrustee() Then
                    strMessage = g_Messages.ShowMessage(395)
                    Beep()
                    MsgBox(strMessage, MsgBoxStyle.Exclamation, frmMain.Text)
                    Exit Sub
                ElseIf g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.10.00.000", -1, 0) Then
                    ' The current company number is written into the dialog's label before it
                    ' opens, and chkOption is preset checked.
                    frmGLData.lblNr.Text = globalvars.g_lCompanyNr
                    frmGLData.chkOption.Checked = True
                    frmGLData.ShowDialog()
                    frmGLData.Dispose()
                End If
                ActiveMDICheck()
                frmMain.cmd721.Checked = False
            Case "cmd730"
                frmMain.cmd730.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.40.01.000", 0, 0) Then
                    ' Entry is gated on IsItOkayToEnter for MLG005, and only when it was granted
                    ' does ExitOpenForms for the same table and key follow the dialog, so the pair
                    ' brackets the modal session.
                    If g_DataEx.IsItOkayToEnter("MLG005", "-1", bMango) Then
                        frmYearEndBalance.ShowDialog()
                        frmYearEndBalance.Dispose()
                        bCheck = g_DataEx.ExitOpenForms("MLG005", "-1", "")
                    End If
                End If
                ActiveMDICheck()
                frmMain.cmd730.Checked = False
            ' This case sets and clears cmd731, the parent item, and takes its caption from
            ' mnu4_0, matching the mnu4_0 branch of GLMenu.
            Case "cmd732"
                frmMain.cmd731.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.40.00.000P003", 0, 0) Then
                    If g_DataEx.IsItOkayToEnter("MLG005", "-1", bMango) Then
                        frmFilterGrp.lblFormName.Text = F.StripULine(frmMain.mnu4_0.Text) ' Foreign Currency Translations
                        frmFilterGrp.chkWhatRoutine.Checked = True
                        frmFilterGrp.ShowDialog()
                        frmFilterGrp.Dispose()
                        bCheck = g_DataEx.ExitOpenForms("MLG005", "-1", "")
                    End If
                End If
                ActiveMDICheck()
                frmMain.cmd731.Checked = False
            ' cmd733 and its parent cmd731 are both checked while frmFCTranslation is open and
            ' both cleared afterwards.
            Case "cmd733"
                frmMain.cmd733.Checked = True
                frmMain.cmd731.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.40.05.000", 0, 0) Then
                    If g_DataEx.IsItOkayToEnter("MLG005", "-1", bMango) Then
                        frmFCTranslation.ShowDialog()
                        frmFCTranslation.Dispose()
                        bCheck = g_DataEx.ExitOpenForms("MLG005", "-1", "")
                    End If
                End If
                ActiveMDICheck()
                frmMain.cmd733.Checked = False
                frmMain.cmd731.Checked = False
            ' Only the parent cmd731 is marked here; no cmd736 item is set.
            Case "cmd736"
                frmMain.cmd731.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.40.06.000", 0, 0) Then
                    If g_DataEx.IsItOkayToEnter("MLG005", "-1", bMango) Then
                        frmAutoDepreciation.ShowDialog()
                        frmAutoDepreciation.Dispose()
                        bCheck = g_DataEx.ExitOpenForms("MLG005", "-1", "")
                    End If
                End If
                ActiveMDICheck()
                frmMain.cmd731.Checked = False
            ' Unlike the neighbouring cases, recalculation has no MLG005 entry check; the beep
            ' simply precedes the dialog.
            Case "cmd734"
                frmMain.cmd734.Checked = True
                frmMain.cmd731.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.40.10.000P004", 0, 0) Then
                    Beep()
                    frmRecalculate.ShowDialog()
                    frmRecalculate.Dispose()
                End If
                ActiveMDICheck()
                frmMain.cmd734.Checked = False
                frmMain.cmd731.Checked = False
            Case "cmd735"
                frmMain.cmd735.Checked = True
                frmMain.cmd731.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.40.10.000P005", 0, 0) Then
                    Beep()
                    ' DefaultButton2 makes No the default answer, so pressing Enter leaves the
                    ' flags untouched; intX receives the MsgBoxResult value.
                    intX = MsgBox(g_Messages.ShowMessage(374), MsgBoxStyle.DefaultButton2 + MsgBoxStyle.Question + MsgBoxStyle.YesNo, globalvars.g_sAppTitle)
                    If intX = MsgBoxResult.Yes Then
                        ' Clears BkgVATFixed on every row of MLG005 and then of MLG005T, as
                        ' neither statement has a WHERE clause; message 580 confirms afterwards.
                        BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, "UPDATE DISTINCTROW MLG005 SET MLG005.BkgVATFixed = False;")
                        BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, "UPDATE DISTINCTROW MLG005T SET MLG005T.BkgVATFixed = False;")
                        MsgBox(g_Messages.ShowMessage(580), MsgBoxStyle.OkOnly, globalvars.g_sAppTitle)
                    End If
                End If
                ActiveMDICheck()
                frmMain.cmd735.Checked = False
                frmMain.cmd731.Checked = False
            Case "cmd722"
                frmMain.cmd722.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.30.03.000", 0, 0) Then
                    '--> +++++++++++ PeriodButtons +++
                    If globalVarsGL.g_nActYearCurrent Then
                        ' g_nActYearCurrent selects the current calendar bounds, otherwise the
                        ' previous year's; the same choice recurs in cmd723.
                        dtmStart = globalVarsGL.g_dActCalStart
                        dtmEnd = globalVarsGL.g_dActCalEnd
                    Else
                        dtmStart = globalVarsGL.g_dPrevCalStart
                        dtmEnd = globalVarsGL.g_dPrevCalEnd
                    End If
                    '--< +++++++++++ PeriodButtons +++

                    frmPrintBox4GL.SetMode = 1
                    frmPrintBox4GL.lblOrderBy.Text = 1
                    ' ActiveMdiChild is tested for Nothing here so the name comparison still works
                    ' when no child is open.
                    If frmMain.ActiveMdiChild IsNot Nothing Then
                        strForm = frmMain.ActiveMdiChild.Name
                    Else
                        strForm = ""
                    End If
                    If strForm = "frmRecording" Then
                        ' If Field "S0" Is blank restore to Standart Mask
                        If frmRecording.mskS0.Text = frmRecording.lblBlankMask.Text Then
                            ' mskS0 equal to lblBlankMask means the recording filter holds no
                            ' start date, so the year bounds are used; otherwise the filter's from
                            ' and to dates are copied, e.g. a one-month filter prints that month
                            ' only.
                            frmPrintBox4GL.msk0.Text = Format(dtmStart, globalvars.g_sDateFormat)
                            frmPrintBox4GL.msk1.Text = Format(dtmEnd, globalvars.g_sDateFormat)
                        Else
                            frmPrintBox4GL.msk0.Text = frmRecording.mskS0.Text
                            frmPrintBox4GL.msk1.Text = frmRecording.mskS1.Text
                        End If
                    Else

                        frmPrintBox4GL.msk0.Text = Format(dtmStart, globalvars.g_sDateFormat)
                        frmPrintBox4GL.msk1.Text = Format(dtmEnd, globalvars.g_sDateFormat)
                    End If
                    ' Whichever form is active, the account range comes from frmRecording: txt0
                    ' when it holds a value other than "DIV", otherwise txtS10, and the same value
                    ' fills both ends so the journal covers one account.
                    If (frmRecording.txt0.Text <> "") And (frmRecording.txt0.Text <> "DIV") Then
                        frmPrintBox4GL.txt0.Text = frmRecording.txt0.Text
                        frmPrintBox4GL.txt1.Text = frmRecording.txt0.Text
                    Else
                        frmPrintBox4GL.txt0.Text = frmRecording.txtS10.Text
                        frmPrintBox4GL.txt1.Text = frmRecording.txtS10.Text
                    End If
                    frmPrintBox4GL.Text = F.StripULine(frmMain.cmd722.Text)
                    frmPrintBox4GL.ShowDialog()
                    frmPrintBox4GL.Dispose()
                End If
                ActiveMDICheck()
                frmMain.cmd722.Checked = False
            Case "cmd723"
                frmMain.cmd723.Checked = True
                ' cmd729 is the parent item shared with cmd710 and cmd739; it is cleared again
                ' below.
                frmMain.cmd729.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.13.00.000", 0, 0) Then
                    'Period-Button
                    If globalVarsGL.g_nActYearCurrent Then
                        dtmStart = globalVarsGL.g_dActCalStart
                        dtmEnd = globalVarsGL.g_dActCalEnd
                    Else
                        dtmStart = globalVarsGL.g_dPrevCalStart
                        dtmEnd = globalVarsGL.g_dPrevCalEnd
                    End If
                    ' The journal always opens on the full year bounds, without the recording
                    ' filter used by cmd722.
                    frmGLJournal.msk0.Text = Format(dtmStart, globalvars.g_sDateFormat)
                    frmGLJournal.msk1.Text = Format(dtmEnd, globalvars.g_sDateFormat)
                    frmGLJournal.Text = F.StripULine(frmMain.cmd723.Text)
                    frmGLJournal.ShowDialog()
                    frmGLJournal.Dispose()
                End If
                ActiveMDICheck()
                frmMain.cmd723.Checked = False
                frmMain.cmd729.Checked = False
            Case "cmd72"
                frmMain.cmd72.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.80.03.000", 0, 0) Then
                    ShowChartAcct(True)
                End If
                ActiveMDICheck()
                frmMain.cmd72.Checked = False
            Case "cmd73"
                frmMain.cmd73.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.30.05.000", 0, 0) Then
                    frmPrintBox7GL.Text = F.StripULine(frmMain.cmd73.Text)
                    frmPrintBox7GL.ShowDialog()
                    frmPrintBox7GL.Dispose()
                End If
                ActiveMDICheck()
                frmMain.cmd73.Checked = False
            Case "cmd74"
                frmMain.cmd74.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.30.01.000", 0, 0) Then
                    ' bSheet True with bIncomeV False, report type 0 and chk5 disabled set up
                    ' frmPrintBox2GL for this report; cmd75 sets the opposite flags, type 1,
                    ' enables chk5 and also sets lblFormNum.
                    frmPrintBox2GL.bSheet = True
                    frmPrintBox2GL.bIncomeV = False
                    frmPrintBox2GL.lblReportType.Text = 0
                    frmPrintBox2GL.chk3.Checked = True
                    frmPrintBox2GL.chk5.Enabled = False
                    frmPrintBox2GL.Text = F.StripULine(frmMain.cmd74.Text)
                    ' With bPrev the form is shown and hidden so its Load runs, then cmd_Click is
                    ' invoked with cmd1 as sender to run the report without waiting on the user;
                    ' Dispose follows either way.
                    If bPrev Then
                        frmPrintBox2GL.Show()
                        frmPrintBox2GL.Hide()
                        frmPrintBox2GL.cmd_Click(frmPrintBox2GL.cmd1, Nothing)
                        frmPrintBox2GL.Dispose()
                    Else
                        frmPrintBox2GL.ShowDialog()
                        frmPrintBox2GL.Dispose()
                    End If
                End If
                ActiveMDICheck()
                frmMain.cmd74.Checked = False
            Case "cmd75"
                frmMain.cmd75.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.30.01.001", 0, 0) Then
                    frmPrintBox2GL.bSheet = False
                    frmPrintBox2GL.bIncomeV = True
                    frmPrintBox2GL.lblFormNum.Text = "7.30.01.001"
                    frmPrintBox2GL.lblReportType.Text = 1
                    frmPrintBox2GL.chk3.Checked = True
                    frmPrintBox2GL.chk5.Enabled = True
                    frmPrintBox2GL.Text = F.StripULine(frmMain.cmd75.Text)
                    If bPrev Then
                        frmPrintBox2GL.Show()
                        frmPrintBox2GL.Hide()
                        frmPrintBox2GL.cmd_Click(frmPrintBox2GL.cmd1, Nothing)
                        frmPrintBox2GL.Dispose()
                    Else
                        frmPrintBox2GL.ShowDialog()
                        frmPrintBox2GL.Dispose()
                    End If
                End If
                ActiveMDICheck()
                frmMain.cmd75.Checked = False
            Case "cmd76"
                ' cmd76 returns at once, after cmdCheck has already cleared the items, so nothing
                ' stays checked.
                Exit Sub

            Case "cmd78"
                frmMain.cmd78.Checked = True
                ' cmd725 is the parent item of cmd78, cmd724 and cmd79, checked while each of
                ' their dialogs runs.
                frmMain.cmd725.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.30.02.000", 0, 0) Then
                    frmPrintBox3GL.Text = F.StripULine(frmMain.cmd78.Text)
                    frmPrintBox3GL.ShowDialog()
                    frmPrintBox3GL.Dispose()
                End If
                ActiveMDICheck()
                frmMain.cmd78.Checked = False
                frmMain.cmd725.Checked = False
            Case "cmd724"
                frmMain.cmd724.Checked = True
                frmMain.cmd725.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.30.06.000", 0, 0) Then
                    frmPrintBox8GL.Text = F.StripULine(frmMain.cmd724.Text)
                    frmPrintBox8GL.ShowDialog()
                    frmPrintBox8GL.Dispose()
                End If
                ActiveMDICheck()
                frmMain.cmd724.Checked = False
                frmMain.cmd725.Checked = False
            Case "cmd79"
                frmMain.cmd79.Checked = True
                frmMain.cmd725.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.30.01.000P002", 0, 0) Then
                    ShowVATReport(True)
                End If
                ActiveMDICheck()
                frmMain.cmd79.Checked = False
                frmMain.cmd725.Checked = False
            Case "cmd710"
                frmMain.cmd710.Checked = True
                frmMain.cmd729.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.30.03.001", 0, 0) Then
                    frmPrintBox5GL.Text = F.StripULine(frmMain.cmd710.Text)
                    frmPrintBox5GL.ShowDialog()
                    frmPrintBox5GL.Dispose()
                End If
                ActiveMDICheck()
                frmMain.cmd710.Checked = False
                frmMain.cmd729.Checked = False
            Case "cmd711"
                frmMain.cmd711.Checked = True
                frmMain.cmd726.Checked = True
                'Search in Reports for Budget report
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.30.04.000", 0, 0) Then
                    ' Report 43 with type 0 feeds the budget dialog, and its template name comes
                    ' from GetReportFilename(43, "GLR") in lower case; cmd712 uses 45 and type 1
                    ' and also sets the form number.
                    frmPrintBox6GL.lblReportType.Text = 0
                    frmPrintBox6GL.lblReportNr.Text = 43
                    frmPrintBox6GL.lblTemplate.Text = LCase(GetReportFilename(43, "GLR"))
                    frmPrintBox6GL.Text = F.StripULine(frmMain.cmd711.Text)
                    frmPrintBox6GL.ShowDialog()
                    frmPrintBox6GL.Dispose()
                End If
                ActiveMDICheck()
                frmMain.cmd711.Checked = False
                frmMain.cmd726.Checked = False
            Case "cmd712"
                frmMain.cmd712.Checked = True
                frmMain.cmd726.Checked = True
                ' Search in Reports for Budget/Expected Control report
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.30.04.001", 0, 0) Then
                    frmPrintBox6GL.lblFormNum.Text = "7.30.04.001"
                    frmPrintBox6GL.lblReportType.Text = 1
                    frmPrintBox6GL.lblReportNr.Text = 45
                    frmPrintBox6GL.lblTemplate.Text = LCase(GetReportFilename(45, "GLR"))
                    frmPrintBox6GL.Text = F.StripULine(frmMain.cmd712.Text)
                    frmPrintBox6GL.ShowDialog()
                    frmPrintBox6GL.Dispose()
                End If
                ActiveMDICheck()
                frmMain.cmd712.Checked = False
                frmMain.cmd726.Checked = False
            Case "cmd713"
                frmMain.cmd713.Checked = True
                ' The chart of accounts is docked as an MDI child, so its item stays checked and
                ' ActiveMDICheck is not called.
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.80.03.000", -1, 0) Then
                    DisposeChildControls()
                    frmChartOfAcct.MdiParent = frmMain
                    frmChartOfAcct.Dock = DockStyle.Fill
                    frmChartOfAcct.Show()
                    frmChartOfAcct.Update()
                End If
            ' Each table-list case checks its own item and its group parent (cmd727, cmd728 or
            ' cmd740), opens the list with the numeric part as its id, e.g. "cmd716" gives 716,
            ' and then records sName in sCheckTable.
            Case "cmd714"
                frmMain.cmd714.Checked = True
                frmMain.cmd727.Checked = True
                Try

                    ViewTableList(sName, 714)
                Catch ex As Exception
                End Try
                ' sCheckTable is written even when ViewTableList refused or failed, since any
                ' exception there is swallowed.
                sCheckTable = "cmd714"
            Case "cmd715"
                frmMain.cmd715.Checked = True
                frmMain.cmd727.Checked = True
                Try

                    ViewTableList(sName, 715)
                Catch ex As Exception
                End Try
                sCheckTable = "cmd715"
            Case "cmd716"
                frmMain.cmd716.Checked = True
                frmMain.cmd728.Checked = True
                Try

                    ViewTableList(sName, 716)
                Catch ex As Exception
                End Try
                sCheckTable = "cmd716"
            Case "cmd717"
                frmMain.cmd717.Checked = True
                frmMain.cmd728.Checked = True
                Try

                    ViewTableList(sName, 717)
                Catch ex As Exception
                End Try
                sCheckTable = "cmd717"
            Case "cmd718"
                frmMain.cmd718.Checked = True
                frmMain.cmd728.Checked = True
                Try

                    ViewTableList(sName, 718)
                Catch ex As Exception
                End Try
                sCheckTable = "cmd718"
            ' cmd719 has only its group parent cmd728 checked.
            Case "cmd719"
                frmMain.cmd728.Checked = True
                Try

                    ViewTableList(sName, 719)
                Catch ex As Exception
                End Try
                sCheckTable = "cmd719"
            Case "cmd720"
                frmMain.cmd720.Checked = True
                frmMain.cmd728.Checked = True
                Try

                    ViewTableList(sName, 720)
                Catch ex As Exception
                End Try
                sCheckTable = "cmd720"
            ' cmd737 uses the same right code as cmd710 and marks cmd726 while its dialog is open.
            Case "cmd737"
                frmMain.cmd726.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.30.03.001", 0, 0) Then
                    frmPrintBox9GL.ShowDialog()
                    frmPrintBox9GL.Dispose()
                End If
                ActiveMDICheck()
                frmMain.cmd726.Checked = False
            ' cmd738 checks cmd731 and docks frmCostStatementMatrix under the recording right;
            ' ActiveMDICheck restores no item for that form.
            Case "cmd738"
                frmMain.cmd731.Checked = True
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.11.00.000", -1, 0) Then
                    DisposeChildControls()
                    frmCostStatementMatrix.MdiParent = frmMain
                    frmCostStatementMatrix.Show()
                    frmCostStatementMatrix.Activate()
                End If
            ' cmd743 and cmd739 show their dialogs without any access test.
            Case "cmd743"
                frmMain.cmd726.Checked = True
                frmPrintBox10GL.ShowDialog()
                frmPrintBox10GL.Dispose()
                ActiveMDICheck()
                frmMain.cmd726.Checked = False
            Case "cmd744"
                ' In cmd744 to cmd747 the dialog is shown only with the right, but Dispose runs in
                ' both cases; no check items are touched.
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.40.10.000", 0, 0) Then frmOptionsGL.ShowDialog()
                frmOptionsGL.Dispose()
            Case "cmd745"
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.40.10.001", 0, 0) Then frmListPage.ShowDialog()
                frmListPage.Dispose()
            Case "cmd746"
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.12.00.000", 0, 0) Then frmLedger.ShowDialog()
                frmLedger.Dispose()
            Case "cmd747"
                If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), "7.80.21.000", 0, 0) Then frmVATID.ShowDialog()
                frmVATID.Dispose()
            Case "cmd739"
                frmMain.cmd739.Checked = True
                frmMain.cmd729.Checked = True
                frmPrintBox1PH.Text = F.StripULine(frmMain.cmd739.Text)
                frmPrintBox1PH.ShowDialog()
                frmPrintBox1PH.Dispose()
                ActiveMDICheck()
                frmMain.cmd739.Checked = False
                frmMain.cmd729.Checked = False
            ' cmd741 and cmd742 belong to the cmd740 group, but ActiveMDICheck has no branch for
            ' them, so returning from a later dialog leaves no item checked for these lists.
            Case "cmd741"
                frmMain.cmd741.Checked = True
                frmMain.cmd740.Checked = True
                Try

                    ViewTableList(sName, 741)
                Catch ex As Exception
                End Try
                sCheckTable = "cmd741"
            Case "cmd742"
                frmMain.cmd742.Checked = True
                frmMain.cmd740.Checked = True
                Try

                    ViewTableList(sName, 742)
                Catch ex As Exception
                End Try
                sCheckTable = "cmd742"
        End Select
    End Sub
    ' for Tablelist, condition by name as unique
    Private Sub ViewTableList(ByVal sName As String, ByVal shTemp As Short)
        Dim strCurrentVersion As String
        Dim blnReturn As Boolean
        Dim strForm As String
        Try
            strCurrentVersion = "7.80.00.000"
            If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), strCurrentVersion, -1, 0) Then
                ' DisposeChildControls runs before MdiParent is set, in the same order as the
                ' other MDI cases.
                DisposeChildControls()
                frmTablesList.MdiParent = frmMain
                ' for tablelist
                frmTablesList.m_nWhat = shTemp
                frmTablesList.m_sWhat = sName
                frmTablesList.Dock = DockStyle.Fill
                frmTablesList.Show()
                frmTablesList.Activate()
            End If
        Catch ex As Exception
        End Try


    End Sub
    ''' <summary>
    ''' Handles the maintenance menu items with the same rights and MLG005 entry checks as the
    ''' matching GLNavigationButtons cases, but touches no check items, and mnu4_5 shows no
    ''' confirmation message after the update.
    ''' </summary>
    Public Sub GLMenu(ByVal sName As String)
        Dim strForm As String
        Dim intX As Short
        Dim strTemp As String
        Dim bCheck As Boolean
        Try
            Select Case sName
                Case "mnu4_0"
                    strTemp = "7.40.00.000P003"
                    If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), strTemp, 0, 0) Then
                        If g_DataEx.IsItOkayToEnter("MLG005", "-1", bMango) Then
                            frmFilterGrp.lblFormName.Text = F.StripULine(frmMain.mnu4_0.Text) ' Foreign Currency Translations
                            frmFilterGrp.chkWhatRoutine.Checked = True
                            frmFilterGrp.ShowDialog()
                            frmFilterGrp.Dispose()
                            bCheck = g_DataEx.ExitOpenForms("MLG005", "-1", "")
                        End If
                    End If
                Case "mnu4_1"
                    strTemp = "7.40.01.000"
                    If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), strTemp, 0, 0) Then
                        If g_DataEx.IsItOkayToEnter("MLG005", "-1", bMango) Then
                            frmYearEndBalance.ShowDialog()
                            frmYearEndBalance.Dispose()
                            bCheck = g_DataEx.ExitOpenForms("MLG005", "-1", "")
                        End If
                    End If
                Case "mnu4_2"
                    strTemp = "7.40.05.000"
                    If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), strTemp, 0, 0) Then
                        If g_DataEx.IsItOkayToEnter("MLG005", "-1", bMango) Then
                            frmFCTranslation.ShowDialog()
                            frmFCTranslation.Dispose()
                            bCheck = g_DataEx.ExitOpenForms("MLG005", "-1", "")
                        End If
                    End If
                Case "mnu4_3"
                    strTemp = "7.40.06.000"
                    If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), strTemp, 0, 0) Then
                        If g_DataEx.IsItOkayToEnter("MLG005", "-1", bMango) Then
                            frmAutoDepreciation.ShowDialog()
                            frmAutoDepreciation.Dispose()
                            bCheck = g_DataEx.ExitOpenForms("MLG005", "-1", "")
                        End If
                    End If
                Case "mnu4_4"
                    strTemp = "7.40.10.000P004"
                    If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), strTemp, 0, 0) Then
                        frmRecalculate.ShowDialog()
                        frmRecalculate.Dispose()
                    End If
                Case "mnu4_5"
                    strTemp = "7.40.10.000P005"
                    If g_DataEx.AccessRight(F.GVal((globalvars.g_lUserNr).ToString), strTemp, 0, 0) Then
                        Beep()
                        ' Or combines the same flags as the + in the cmd735 case, so No is again
                        ' the default.
                        intX = MsgBox(g_Messages.ShowMessage(374), MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question, globalvars.g_sAppTitle)
                        If intX = MsgBoxResult.Yes Then
                            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, "UPDATE DISTINCTROW MLG005 SET MLG005.BkgVATFixed = False;")
                            BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, "UPDATE DISTINCTROW MLG005T SET MLG005T.BkgVATFixed = False;")
                        End If
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Sets the enabled state of the main window's edit menu and buttons for the reporting form;
    ''' bValue drives New and Delete, while Edit and btn2 are always enabled.
    ''' </summary>
    Public Sub GLShown(ByVal sTable As String, ByVal bValue As Boolean)
        Try
            Select Case sTable
                Case "frmRecording", "frmChartOfAcct"
                    frmMain.mnu1_0.Enabled = True
                    frmMain.mnu1_1.Enabled = bValue         ' New
                    frmMain.mnu1_3.Enabled = bValue         ' Delete
                    frmMain.btn2.Enabled = True            ' Save
                    frmMain.btn3.Enabled = bValue          'New Button No 3
                    ' For the chart of accounts New is forced on after the generic step, so only
                    ' Delete follows bValue there.
                    If sTable = "frmChartOfAcct" Then
                        frmMain.mnu1_1.Enabled = True       ' New
                        frmMain.btn3.Enabled = True         'New Button btn3
                    End If
                    frmMain.btn5.Enabled = bValue          'Delete Button No 5
                Case "frmTablesList"
                    ' Reads sTableList, so the result reflects the last button passed to
                    ' GLNavigationButtons.
                    Select Case sTableList
                        ' For cmd715 only the New items follow bValue and the rest keep their
                        ' previous state; every other list enables Edit and btn2, disables mnu1_2
                        ' and btn4, and ties New and Delete to bValue.
                        Case "cmd715"
                            frmMain.mnu1_1.Enabled = bValue         ' New
                            frmMain.btn3.Enabled = bValue           'New Button No 3
                        Case Else
                            frmMain.mnu1_0.Enabled = True           ' Edit
                            frmMain.mnu1_1.Enabled = bValue         ' New
                            frmMain.mnu1_2.Enabled = False          ' Save
                            frmMain.mnu1_3.Enabled = bValue         ' Delete
                            frmMain.btn2.Enabled = True             ' Save
                            frmMain.btn3.Enabled = bValue           'New Button No 3
                            frmMain.btn4.Enabled = False            'Save Button No 4
                            frmMain.btn5.Enabled = bValue           'Delete Button No 5

                    End Select
            End Select
        Catch ex As Exception
        End Try
    End Sub
    ' show label of form using specific file
    Public Sub ShowLabelsGL(ByVal _ctl As Control)
        'NEW NAMING VERSION
        Dim ctlChild As Control
        ' Recursively loads captions from the ledger language file g_sGLFrmLngFile: the section is
        ' the form name, the key is the control name. For example, a button "cmdOK" on
        ' frmSingleBookingTemp is looked up as key cmdOK under section frmSingleBooking.
        Dim sFirst3 As String
        Dim sRet As String = String.Empty
        Dim sLabel As String

        Try
            ' Only a control whose name starts with "frm" sets the section; called on a panel
            ' alone, it reuses whatever section an earlier call left in sFormName.
            If Left(_ctl.Name, 3) = "frm" Then 'If form found Then
                sFormName = _ctl.Name
                ' The temp form shares the language section of frmSingleBooking.
                If sFormName = "frmSingleBookingTemp" Then sFormName = "frmSingleBooking"
                sLabel = sFormName
                sRet = ""
                sRet = profile.ReadProfileString(sFormName, "Caption", globalVarsGL.g_sGLFrmLngFile)
                If sRet <> "" Then
                    ' These two forms keep their own caption even when the file supplies one.
                    If sFormName <> "frmChartOfAcct" And sFormName <> "frmRecording" Then
                        _ctl.Text = sRet
                    End If

                End If
            End If
            For Each ctlChild In _ctl.Controls

                ' Containers are descended first, so a group box's children are labelled before
                ' the group box itself.
                If ctlChild.HasChildren Then ShowLabelsGL(ctlChild)
                sRet = ""

                ' Only controls whose three-letter prefix is in this list are looked up; text
                ' boxes, grids and others keep their text.
                sFirst3 = F.Left(ctlChild.Name, 3)
                Select Case sFirst3
                    Case "cmd", "chk", "opt", "lbl", "grp", "tbp", "btn"
                        sLabel = ctlChild.Name
                        sRet = ""
                        sRet = profile.ReadProfileString(sFormName, sLabel, globalVarsGL.g_sGLFrmLngFile)
                End Select

                ' An empty lookup leaves the existing text, so keys missing from the file keep the
                ' caption the control already has.
                If sRet <> "" Then ctlChild.Text = sRet


            Next ctlChild
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Picks the grid of frmRecording that matches m_index: 0 and 2 give grd0, 1 gives grd2, and
    ''' any other value passes Nothing to RestoreColumnsGL; other form names do nothing.
    ''' </summary>
    Public Sub GLRestoreColumn(ByVal sName As String)
        Dim _ctl As DataGridView = Nothing
        Try
            Select Case sName.ToUpper
                ' The comparison is made in upper case, so "frmrecording" or "FRMRECORDING" match
                ' as well.
                Case "frmRecording".ToUpper

                    If frmRecording.m_index = 0 Then
                        _ctl = frmRecording.grd0
                    ElseIf frmRecording.m_index = 1 Then
                        _ctl = frmRecording.grd2
                    ElseIf frmRecording.m_index = 2 Then
                        _ctl = frmRecording.grd0
                    End If
                    RestoreColumnsGL(_ctl, sName)

                Case Else

            End Select
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Module
