''' <summary>
''' Routes clicks from the main window's menus, toolbar and navigation bar to dialogs, logins and
''' General Ledger actions. Each handler picks its action from the end of the sender's Name, read
''' through F.Right, and opens modal dialogs on default form instances that are disposed right after
''' closing. State is shared through globalvars: each module caches its own database user and user
''' number (AR, AP, GL), and g_sDBUser and g_lUserNr are switched to the cache of the module being
''' entered. Log off clears every cache, selects the company again and logs into GL. The flag
''' g_bAccountInfo makes the new-year dialog open once. The toolbar and Edit menu forward new, open,
''' save and delete to the GL helpers, based on the Name of the active MDI child.
''' </summary>
Module modCCFinancial
    ''**************************************************************************************
    ''* Name       : Tools_Click
    ''* Purpose    : Routine to handle menu/toolbar actions of "Tools"
    ''*            : 1. Financial Statements
    ''*            : 2. Number series
    ''*            : 3. Financial reports
    ''*            : 4.
    ''*  History   : Date       Reason
    ''*            : 18-11-2010 Financial reports
    ''**************************************************************************************
    Public Sub Tools_Click(ByVal sender As Object)
        ' An exception anywhere in the dispatch is caught below and dropped, so a failing click
        ' leaves the screen as it was.
        Try
            Dim sFuncKey As String
            Dim sFunctionality As String = String.Empty
            ' This first value is never read: only case 10 uses sFunctionality, and it sets its
            ' own code first.
            sFunctionality = "2.10.01.000"

            ' The two-character result is tested through its first character, because the string
            ' is narrowed to a Char. If F.Right gives "11", '1' is a digit and the key stays 11.
            sFuncKey = F.Right(CType(sender, ToolStripMenuItem).Name.ToString, 2)
            If Not Char.IsNumber(sFuncKey) Then
                ' If the two-character form gives "s5", 's' is not a digit, so the key is taken
                ' again with length 1. This lets both one-digit and two-digit item numbers
                ' resolve.
                sFuncKey = F.Right(CType(sender, ToolStripMenuItem).Name.ToString, 1)
            End If

            ' Val returns 0 when the key has no leading digits, so a key that is not numeric falls
            ' into case 0.
            Select Case Val(sFuncKey)
                'Financial statements
                Case 0
                    frmReportList.ShowDialog()
                    ' Disposing the default instance after the modal dialog closes makes the next
                    ' click get a fresh form, with its fields reset.
                    frmReportList.Dispose()

                Case 1, 3, 4

                Case 2 'Counters
                    frmCounter.ShowDialog()
                    frmCounter.Dispose()

                Case 7
                    OpenCountryCodes(0, "")

                Case 8
                    OpenCurrencies(0, "")

                Case 9
                    frmReports.ShowDialog()
                    frmReports.Dispose()

                Case 11
                    ' Runs the same password check as the other modules, against the GL_Password
                    ' table. Without a stored password it opens the GL menu bar directly.
                    CheckModulePassword("GL_Password")

                Case 5 'copy OF tables
                    ' These fields are set on the default instance before ShowDialog, so the
                    ' dialog opens with the current company number and the first load option
                    ' ticked. Dispose discards them afterwards.
                    frmFinancialOptions.lblNr.Text = globalvars.g_lCompanyNr
                    frmFinancialOptions.chkLoad1.Checked = True
                    frmFinancialOptions.ShowDialog()
                    frmFinancialOptions.Dispose()

                Case 6

                Case 10
                    sFunctionality = "1.40.20.000"
                    ' RemoveOFTable runs only when AccessRight grants the current user
                    ' functionality 1.40.20.000. Otherwise the click has no effect.
                    If g_DataEx.AccessRight(globalvars.g_lUserNr, sFunctionality, -1, 0) Then
                        RemoveOFTable()
                    End If
            End Select

        Catch ex As Exception

        End Try
    End Sub
    ''**************************************************************************************
    ''* Name       : Help_Click
    ''* Purpose    : Routine to handle menu/toolbar actions of "Help"
    ''*            :
    ''*  History   : Date       Reason
    ''*            : 18-11-2010 Financial menu option help added
    ''**************************************************************************************
    Public Sub Help_Click(ByVal sender As Object)
        Try
            ' Unlike Tools_Click, only a one-character key is read, and CShort converts it. A
            ' non-numeric result makes CShort throw, the Catch swallows it, and nothing opens.
            Select Case CShort(F.Right(CType(sender, ToolStripMenuItem).Name.ToString, 1))
                Case 0          'about
                    ' cmd0 is made visible on the default instance before the dialog is shown.
                    ' After Dispose, the next About dialog starts from the form's own defaults.
                    frmAbout.cmd0.Visible = True
                    frmAbout.ShowDialog()
                    frmAbout.Dispose()
                Case 1
                Case 2
                Case 3
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''**************************************************************************************
    ''* Name       : Menu0_Click
    ''* Purpose    : Routine to handle all File menu actions
    ''*            :
    ''*  History   : Date       Reason
    ''*            : 20-11-2010 Log off
    ''**************************************************************************************
    Public Sub Menu0_Click(ByVal sender As Object)
        Dim bResult As Boolean
        Dim iOldCompany As Integer
        Dim iLogin As Short
        Dim sFuncKey As String = String.Empty
        Dim sFunctionality As String
        Try
            ' The same one-character key as Help_Click; a key that cannot be converted ends in the
            ' empty Catch.
            Select Case CShort(F.Right(CType(sender, ToolStripMenuItem).Name.ToString, 1))
                'Company Information
                Case 0
                    frmCompanyInfo.ShowDialog()
                    frmCompanyInfo.Dispose()
                    'Database Information
                Case 1
                    frmDatabaseInfo.ShowDialog()
                    frmDatabaseInfo.Dispose()
                Case 2                          ' Log Off
                    ' Every cached module login is cleared, so entering AR, AP or GL afterwards
                    ' asks for a login again.
                    globalvars.g_sDBUser = "" : globalvars.g_sDBUserAR = "" : globalvars.g_sDBUserAP = "" : globalvars.g_sDBUserGL = ""

                    ' The same value, 7, is passed to CheckLogin1 below for the GL login.
                    iLogin = 7

                    ' The selected company is cleared too, so that SelectCompany opens even the same
                    ' company again and asks for its login. A cancelled choice keeps the open one.
                    iOldCompany = globalvars.g_lSelectedCompanyNr
                    globalvars.g_lSelectedCompanyNr = 0
                    bResult = SelectCompany(False, iLogin)
                    If globalvars.g_lSelectedCompanyNr = 0 Then globalvars.g_lSelectedCompanyNr = iOldCompany
                    ' The old company number is put back whether or not the choice succeeded, but
                    ' the reinitialisation and GL login run only when SelectCompany returned True.
                    If bResult Then
                        ' The File menu log off passes True to InitializeSF, where the toolbar log
                        ' off passes False. Apart from that, the two paths are the same.
                        InitializeSF(True)
                        DisposeChildControls()
                        frmMain.SetButtonState()
                        frmMain.Text = globalvars.g_sAppTitle & " - [" & globalvars.g_sCompanyName & "]"
                        ' g_sDBUserGL was cleared above, so the Else branch is reached only if a
                        ' call in between filled it again.
                        If globalvars.g_sDBUserGL = "" Then
                            ' iOldCompany is reused here to hold the user number that CheckLogin1
                            ' returns. A return of 0 leaves the user globals unchanged and the GL
                            ' bar closed.
                            iOldCompany = CheckLogin1(globalvars.g_lSelectedCompanyNr, globalvars.g_sCompanyName, 7)
                            If iOldCompany <> 0 Then
                                globalvars.g_lUserNr = iOldCompany
                                ' The database user is taken from g_sTempDBUser and cached as the
                                ' GL user, so later GL navigation reuses it without a new login.
                                globalvars.g_sDBUser = globalvars.g_sTempDBUser
                                globalvars.g_sDBUserGL = globalvars.g_sDBUser
                                globalvars.g_lUserNrGL = iOldCompany
                                ' When g_bAccountInfo is set, the new-year dialog opens with its
                                ' initial load option. The flag is cleared only if the user holds
                                ' right 7.10.01.000. Without that right, neither the dialog nor
                                ' the GL bar opens, and the flag stays set for the next login.
                                If g_bAccountInfo Then
                                    sFunctionality = "7.10.01.000"
                                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFunctionality, -1, 0) Then
                                        frmNewYear.lblNr.Text = globalvars.g_lCompanyNr
                                        frmNewYear.chkOption.Checked = True 'initial load
                                        frmNewYear.ShowDialog()
                                        frmNewYear.Dispose()
                                        GLNavigationButtons("cmd70", False) 'Activate General Ledgers Menu Bar
                                        g_bAccountInfo = False
                                    End If
                                Else
                                    GLNavigationButtons("cmd70", False) 'Activate General Ledgers Menu Bar
                                End If
                            End If
                        Else
                            ' This uses the cached GL login: the active user and database user are
                            ' switched back to it, and no prompt appears.
                            globalvars.g_sDBUser = globalvars.g_sDBUserGL
                            globalvars.g_lUserNr = globalvars.g_lUserNrGL
                            ' The same new-year check as above, run for the cached GL user.
                            If g_bAccountInfo Then
                                sFunctionality = "7.10.01.000"
                                If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFunctionality, -1, 0) Then
                                    frmNewYear.lblNr.Text = globalvars.g_lCompanyNr
                                    frmNewYear.chkOption.Checked = True 'initial load
                                    frmNewYear.ShowDialog()
                                    frmNewYear.Dispose()
                                    GLNavigationButtons("cmd70", False) 'Activate General Ledgers Menu Bar
                                    g_bAccountInfo = False
                                End If
                            Else
                                GLNavigationButtons("cmd70", False) 'Activate General Ledgers Menu Bar
                            End If
                        End If
                    End If
                    'Printer Setup
                Case 3
                    bResult = SetupPrinter()
                Case 4
                    ' Closing the main form ends the session from the File menu. The toolbar exit
                    ' also deletes temp tables after closing.
                    frmMain.Close()
                Case 5
                    frmNewCompany.ShowDialog()
                    frmNewCompany.Dispose()
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''**************************************************************************************
    ''* Name       : Navigation_Click
    ''* Purpose    : Routine to handle all NavigationBar menu actions
    ''*            :
    ''*  History   : Date       Reason
    ''*            : 20-11-2010 Set log off
    ''**************************************************************************************
    Public Sub Navigation_Click(ByVal sender As Object)
        Dim iSave As Integer
        Try
            ' These two calls run for every button before the key is parsed, so open child forms
            ' are disposed even when the key later fails to convert.
            frmMain.SetButtonState()
            DisposeChildControls()
            ' The sender must be a DotNetBar ButtonItem; any other type fails the cast and is
            ' swallowed by the Catch.
            Select Case CShort(F.Right(CType(sender, DevComponents.DotNetBar.ButtonItem).Name.ToString, 1))
                Case 0
                    ' Each module keeps its own login. The first visit calls CheckLogin1 with that
                    ' module's value (5 here, 6 for case 1, 7 for case 2) and caches the user.
                    ' Later visits only switch g_sDBUser and g_lUserNr back to the cache.
                    If globalvars.g_sDBUserAR = "" Then
                        iSave = CheckLogin1(globalvars.g_lSelectedCompanyNr, globalvars.g_sCompanyName, 5)
                        ' A return of 0 from CheckLogin1 leaves the previous active user and the
                        ' empty AR cache unchanged, so the next click prompts again.
                        If iSave <> 0 Then
                            globalvars.g_lUserNr = iSave
                            globalvars.g_sDBUser = globalvars.g_sTempDBUser
                            globalvars.g_sDBUserAR = globalvars.g_sDBUser
                            globalvars.g_lUserNrAR = iSave
                        End If
                    Else
                        globalvars.g_sDBUser = globalvars.g_sDBUserAR
                        globalvars.g_lUserNr = globalvars.g_lUserNrAR
                    End If
                Case 1
                    If globalvars.g_sDBUserAP = "" Then
                        iSave = CheckLogin1(globalvars.g_lSelectedCompanyNr, globalvars.g_sCompanyName, 6)
                        If iSave <> 0 Then
                            globalvars.g_lUserNr = iSave
                            globalvars.g_sDBUser = globalvars.g_sTempDBUser
                            globalvars.g_sDBUserAP = globalvars.g_sDBUser
                            globalvars.g_lUserNrAP = iSave
                        End If
                    Else
                        globalvars.g_sDBUser = globalvars.g_sDBUserAP
                        globalvars.g_lUserNr = globalvars.g_lUserNrAP
                    End If
                Case 2
                    If globalvars.g_sDBUserGL = "" Then
                        iSave = CheckLogin1(globalvars.g_lSelectedCompanyNr, globalvars.g_sCompanyName, 7)
                        If iSave <> 0 Then
                            globalvars.g_lUserNr = iSave
                            globalvars.g_sDBUser = globalvars.g_sTempDBUser
                            globalvars.g_sDBUserGL = globalvars.g_sDBUser
                            globalvars.g_lUserNrGL = iSave
                            ' The GL menu bar is activated only after a successful GL login or
                            ' from the cached GL user, never when CheckLogin1 returned 0.
                            GLNavigationButtons("cmd70", False) 'Activate General Ledgers Menu Bar
                        End If
                    Else
                        globalvars.g_sDBUser = globalvars.g_sDBUserGL
                        globalvars.g_lUserNr = globalvars.g_lUserNrGL
                        GLNavigationButtons("cmd70", False) 'Activate General Ledgers Menu Bar
                    End If
                Case 3
                    ' Goes through CheckModulePassword with the "Salary Password" table. Without a
                    ' stored password, that call takes no further action for this table.
                    CheckModulePassword("Salary Password")
                Case 4
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''**************************************************************************************
    ''* Name       : Toolbar_Click
    ''* Purpose    : Routine to handle all Toolbar actions
    ''*            :
    ''*  History   : Date       Reason
    ''*            : 20-11-2010 Log off
    ''**************************************************************************************
    Public Sub Toolbar_Click(ByVal sender As Object)
        Dim bResult As Boolean
        Dim iOldCompany As Integer
        Dim iLogin As Short
        Dim sFuncKey As String = String.Empty
        Dim sFunctionality, sAppTitle, sDoorsTitle As String
        Try
            sFunctionality = "2.10.01.000"
            ' Keys come from the end of a ToolStripButton's name. Key 0 repeats the File menu log
            ' off, and keys 2 to 8 act on the active MDI child.
            Select Case CShort(F.Right(CType(sender, ToolStripButton).Name.ToString, 1))
                Case 0  'log off
                    ' As on the File menu, every cached module login is cleared before the company
                    ' is selected again.
                    globalvars.g_sDBUser = "" : globalvars.g_sDBUserAR = "" : globalvars.g_sDBUserAP = "" : globalvars.g_sDBUserGL = ""

                    iLogin = 7

                    ' As on the File menu, the same company is opened again with a login.
                    iOldCompany = globalvars.g_lSelectedCompanyNr
                    globalvars.g_lSelectedCompanyNr = 0
                    bResult = SelectCompany(False, iLogin)
                    If globalvars.g_lSelectedCompanyNr = 0 Then globalvars.g_lSelectedCompanyNr = iOldCompany
                    If bResult Then
                        ' False is passed here, unlike the True passed by the File menu log off.
                        InitializeSF(False)
                        DisposeChildControls()
                        frmMain.SetButtonState()
                        frmMain.Text = globalvars.g_sAppTitle & " - [" & globalvars.g_sCompanyName & "]"
                        If iOldCompany <> globalvars.g_lSelectedCompanyNr Then

                        End If

                        If globalvars.g_sDBUserGL = "" Then
                            ' iOldCompany again holds the user number from CheckLogin1; 0 leaves
                            ' the GL login empty.
                            iOldCompany = CheckLogin1(globalvars.g_lSelectedCompanyNr, globalvars.g_sCompanyName, 7)
                            If iOldCompany <> 0 Then
                                globalvars.g_lUserNr = iOldCompany
                                globalvars.g_sDBUser = globalvars.g_sTempDBUser
                                globalvars.g_sDBUserGL = globalvars.g_sDBUser
                                globalvars.g_lUserNrGL = iOldCompany
                                ' The new-year dialog and flag follow the same rules as in
                                ' Menu0_Click.
                                If g_bAccountInfo Then
                                    sFunctionality = "7.10.01.000"
                                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFunctionality, -1, 0) Then
                                        frmNewYear.lblNr.Text = globalvars.g_lCompanyNr
                                        frmNewYear.chkOption.Checked = True 'initial load
                                        frmNewYear.ShowDialog()
                                        frmNewYear.Dispose()
                                        GLNavigationButtons("cmd70", False) 'Activate General Ledgers Menu Bar
                                        g_bAccountInfo = False
                                    End If
                                Else
                                    GLNavigationButtons("cmd70", False) 'Activate General Ledgers Menu Bar
                                End If
                            End If
                        Else
                            globalvars.g_sDBUser = globalvars.g_sDBUserGL
                            globalvars.g_lUserNr = globalvars.g_lUserNrGL
                            If g_bAccountInfo Then
                                ' sAppTitle holds the functionality code in this branch and plays
                                ' the same role as sFunctionality in the branch above.
                                sAppTitle = "7.10.01.000"
                                If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sAppTitle, -1, 0) Then
                                    frmNewYear.lblNr.Text = globalvars.g_lCompanyNr
                                    frmNewYear.chkOption.Checked = True 'initial load
                                    frmNewYear.ShowDialog()
                                    frmNewYear.Dispose()
                                    GLNavigationButtons("cmd70", False) 'Activate Financial Menu Bar
                                    g_bAccountInfo = False
                                End If
                            Else
                                GLNavigationButtons("cmd70", False) 'Activate Financial Menu Bar
                            End If
                        End If
                    End If

                    'File : Exit
                Case 1
                    ' The main form is closed first, and the temp tables are deleted afterwards.
                    ' For company number 12, the argument built is "1217".
                    frmMain.Close()
                    g_DataFunctionsDB.DeleteTempTables(globalvars.g_lCompanyNr & "17")
                    'NewFile
                Case 2
                    ' With no MDI child open the action does nothing. This guard also keeps
                    ' ActiveMdiChild.Name from being read when no child exists.
                    If frmMain.MdiChildren.Length <> 0 Then
                        frmMain.SetButtonState()
                        sDoorsTitle = frmMain.ActiveMdiChild.Name

                        ' Dispatch is on the active child's form Name. Only the GL form names
                        ' reach a handler; any other name, listed or not, leaves the click without
                        ' effect.
                        Select Case sDoorsTitle
                            Case "frmOrderHead"
                            Case "frmItems"
                            Case "'frmDocsap", "frmSupList", "frmTablesListAP", "frmSPayCenters", "frmPayCenters", "frmDTAPayment"
                            Case "'frmDocsAR", "frmCustList", "frmRemindList", "frmTablesListAR"
                            Case "frmRecording", "frmChartOfAcct", "frmTablesList"
                                ' The form name is passed on so the GL helper can act on the form
                                ' that is currently active.
                                GLNewButton(sDoorsTitle)
                                'HR
                            Case "frmEmployeeList", "frmEmployees", "frmSalaryTypes", "frmCodesTable", "frmHoliday"
                                'Fixed assets
                            Case "'frmAssetList"
                            Case "frmAssetDetails"
                            Case "'frmTablesListFA"
                        End Select
                    End If
                    'OpenFile
                Case 3
                    If frmMain.MdiChildren.Length <> 0 Then
                        sDoorsTitle = frmMain.ActiveMdiChild.Name
                        ' Open is forwarded only for the three GL forms, and SetButtonState is not
                        ' called on this path.
                        Select Case sDoorsTitle
                            'GL
                            Case "frmRecording", "frmChartOfAcct", "frmTablesList"
                                'GL open
                                GLOpenButton(sDoorsTitle)
                                'AP
                            Case "'frmDocsap", "frmSupList", "frmTablesListAP", "frmSPayCenters", "frmPayCenters", "frmDTAPayment"
                                'AR
                            Case "frmRemindList", "frmTablesListAR"
                            Case "'frmAssetList"
                            Case "'frmTablesListFA"
                        End Select
                    End If
                    'Save
                Case 4
                    If frmMain.MdiChildren.Length <> 0 Then
                        frmMain.SetButtonState()
                        sDoorsTitle = frmMain.ActiveMdiChild.Name
                        ' Save reaches GLSaveButton only for frmRecording; frmChartOfAcct and
                        ' frmTablesList are not listed here.
                        Select Case sDoorsTitle
                            Case "'frmDocsAR", "frmCustList", "frmRemindList", "frmTablesListAR"
                            Case "'frmDocsap", "frmSupList", "frmTablesListAP", "frmSPayCenters", "frmPayCenters"
                            Case "frmAssetDetails"
                            Case "frmRecording"
                                GLSaveButton(sDoorsTitle)
                        End Select
                    End If
                    'Delete 
                Case 5
                    If frmMain.MdiChildren.Length <> 0 Then
                        frmMain.SetButtonState()
                        sDoorsTitle = frmMain.ActiveMdiChild.Name
                        ' Delete covers the same three GL forms as New and Open.
                        Select Case sDoorsTitle
                            Case "'frmDocsAR", "frmCustList", "frmTablesListAR"
                            Case "frmRecording", "frmChartOfAcct", "frmTablesList"
                                GLDeleteButton(sDoorsTitle)
                            Case "'frmDocsap", "frmSupList", "frmTablesListAP", "frmSPayCenters", "frmPayCenters", "frmDTAPayment"
                                'HR
                            Case "frmEmployeeList", "frmEmployees", "frmSalaryTypes", "frmCodesTable", "frmHoliday"
                                'Fixed assets
                            Case "'frmAssetList", "frmAssetDetails"
                            Case "'frmTablesListFA"
                        End Select
                    End If
                    'New Record
                Case 6
                    If frmMain.MdiChildren.Length <> 0 Then
                        sDoorsTitle = frmMain.ActiveMdiChild.Name
                        ' Address and contact forms match here, but no call follows, so New Record
                        ' has no effect on them.
                        Select Case sDoorsTitle
                            Case "frmAddress", "frmAdrsDetails", "frmContacts"
                        End Select
                    End If
                    'Cancel record
                Case 7
                    If frmMain.MdiChildren.Length <> 0 Then
                        sDoorsTitle = frmMain.ActiveMdiChild.Name
                        Select Case sDoorsTitle
                            Case "frmAddress", "frmAdrsDetails", "frmContacts"
                        End Select
                    End If
                    'ColumnSet
                Case 8
                    If frmMain.MdiChildren.Length <> 0 Then
                        sDoorsTitle = frmMain.ActiveMdiChild.Name
                        ' Restoring the column set is done only for frmRecording.
                        Select Case sDoorsTitle
                            Case "frmRecording"
                                GLRestoreColumn(sDoorsTitle)
                        End Select
                    End If
            End Select

        Catch ex As Exception

        End Try
    End Sub
    ''**************************************************************************************
    ''* Name       : EditMenu_Click
    ''* Purpose    : Routine to handle menu/toolbar actions of "Edit menu"
    ''*            :
    ''*  History   : Date       Reason
    ''*            : 20-08-2012 New record open record save
    ''**************************************************************************************
    Public Sub EditMenu_Click(ByVal sender As Object)
        Dim sAppTitle As String = String.Empty
        Dim sDoorsTitle As String
        Try
            sAppTitle = "2.10.01.000"
            ' Keys 0 to 3 map to the same GL helpers as toolbar keys 2 to 5 (new, open, save,
            ' delete), with the same GL form lists.
            Select Case CShort(F.Right(CType(sender, ToolStripMenuItem).Name.ToString, 1))
                Case 0  'new
                    If frmMain.MdiChildren.Length <> 0 Then
                        ' SetButtonState runs before new, save and delete, but not before open,
                        ' exactly as on the toolbar.
                        frmMain.SetButtonState()
                        sDoorsTitle = frmMain.ActiveMdiChild.Name
                        Select Case sDoorsTitle
                            Case "frmRecording", "frmChartOfAcct", "frmTablesList"
                                GLNewButton(sDoorsTitle)
                            Case "'frmDocsAR", "frmCustList", "frmRemindList", "frmTablesListAR"
                            Case "'frmDocsap", "frmSupList", "frmTablesListAP", "frmSPayCenters", "frmPayCenters", "frmDTAPayment"
                            Case "'frmAssetList"
                            Case "frmAssetDetails"
                            Case "'frmTablesListFA"
                        End Select
                    End If
                Case 1
                    If frmMain.MdiChildren.Length <> 0 Then
                        sDoorsTitle = frmMain.ActiveMdiChild.Name
                        Select Case sDoorsTitle
                            Case "frmRecording", "frmChartOfAcct", "frmTablesList"
                                GLOpenButton(sDoorsTitle)
                            Case "frmRemindList", "frmTablesListAR"
                            Case "'frmDocsap", "frmSupList", "frmTablesListAP", "frmDTAPayment"
                            Case "'frmAssetList"
                            Case "'frmTablesListFA"
                        End Select
                    End If
                Case 2
                    If frmMain.MdiChildren.Length <> 0 Then
                        frmMain.SetButtonState()
                        sDoorsTitle = frmMain.ActiveMdiChild.Name
                        Select Case sDoorsTitle
                            ' frmTablesList is matched by this first group, so saving it does
                            ' nothing. Only frmRecording reaches GLSaveButton.
                            Case "frmAddress", "frmAdrsDetails", "frmContacts", "frmConDetails", "frmCampaign", "frmDocumentList", "frmScheduleList", "frmScheduleDetails", "frmTablesList"
                            Case "'frmDocsAR", "frmCustList", "frmRemindList", "frmTablesListAR"
                            Case "'frmDocsap", "frmSupList", "frmTablesListAP", "frmSPayCenters", "frmPayCenters"
                            Case "frmAssetDetails"
                            Case "frmRecording"
                                GLSaveButton(sDoorsTitle)
                        End Select
                    End If
                Case 3
                    If frmMain.MdiChildren.Length <> 0 Then
                        frmMain.SetButtonState()
                        sDoorsTitle = frmMain.ActiveMdiChild.Name
                        Select Case sDoorsTitle
                            ' Delete forwards the three GL form names to GLDeleteButton, the same
                            ' helper the toolbar uses.
                            Case "frmRecording", "frmChartOfAcct", "frmTablesList"
                                GLDeleteButton(sDoorsTitle)
                            Case "'frmDocsAR", "frmCustList", "frmTablesListAR"
                            Case "'frmDocsap", "frmSupList", "frmTablesListAP", "frmSPayCenters", "frmPayCenters", "frmDTAPayment"
                            Case "'frmAssetList", "frmAssetDetails"
                            Case "'frmTablesListFA"
                        End Select
                    End If
                Case 4
            End Select
        Catch ex As Exception

        End Try
    End Sub
    ''**************************************************************************************
    ''* Name       : CheckModulePassword
    ''* Purpose    : Routine to check table for disable password
    ''*            :
    ''*  History   : Date       Reason
    ''*            : 24-08-2014 Set log off
    ''**************************************************************************************
    Public Sub CheckModulePassword(ByVal sTable As String)
        Dim dView As DataView = New DataView
        Dim bResult As Boolean
        Try
            ' FindADORecord receives the table name, the column Cpynumber and the selected company
            ' number, and fills dView. dView(0) is read only when it returns True.
            bResult = FindADORecord(0, 0, dView, sTable, "Cpynumber", globalvars.g_lSelectedCompanyNr, "", False)
            If bResult Then
                ' A DBNull password gives "" through ToString, so it counts as no password. A
                ' non-empty password opens the password dialog instead of the module.
                If Not (dView(0)("Password").ToString = "") Then
                    frmPassword.Tag = ""
                    frmPassword.Text = globalvars.g_sCompanyName
                    frmPassword.cmd1.Enabled = False
                    ' The dialog gets the company name as its title, a cleared Tag, a disabled
                    ' cmd1 and the table name. m_sTable tells it which module's password it is
                    ' checking.
                    frmPassword.m_sTable = sTable
                    frmPassword.ShowDialog()
                    frmPassword.Dispose()
                Else
                    ' With an empty password, only GL_Password leads to an action: the GL menu bar
                    ' opens at once. The other three table names do nothing.
                    If sTable = "Salary Password" Then
                    ElseIf sTable = "AR_Password" Then
                    ElseIf sTable = "AP_Password" Then
                    ElseIf sTable = "GL_Password" Then
                        GLNavigationButtons("cmd70", False) 'Activate General Ledgers Menu Bar
                    End If
                End If
            Else
                ' When no row is found for the company, the module is treated as having no
                ' password, with the same per-table outcome as the empty-password case.
                If sTable = "Salary Password" Then
                ElseIf sTable = "AR_Password" Then
                ElseIf sTable = "AP_Password" Then
                ElseIf sTable = "GL_Password" Then
                    GLNavigationButtons("cmd70", False) 'Activate General Ledgers Menu Bar
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Module
