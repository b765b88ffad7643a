Partial Public Class frmFinancialOptions
  Inherits System.Windows.Forms.Form

#Region "Options"

  Private Sub DisplayOptions()

    Dim sHelp As String = String.Empty
    Dim sData As String
    Dim sKey As String = String.Empty
    Dim bIBAN As Boolean
    Dim bResult As Boolean, bResult2 As Boolean
    Dim bFlag As Boolean, iPageCounter As Integer
    Dim sError As String

    ' Any exception ends loading and is swallowed, so the settings after the failing step are left
    ' as they were.
    Try
      Me.Cursor = Cursors.WaitCursor

      '--------------------------------------------------------------------------------------- Init:
      '     Load the ADO
      m_dvClone = New DataView

      '------------------------------------------------------------------------------------ A/R Options:
      '     Listpage:
      g_PageCounterAR = F.GVal(profile.ReadProfileString("A/R Options", "ListPage", ""))
      txt0.Text = Format(g_PageCounterAR, "00")
      '     Warning message:
      sData = profile.ReadProfileString("A/R Options", "Warning Message", "")
      If sData = "1" Then
        chk0.Checked = True
      Else
        chk0.Checked = False
      End If
      '     Used when frmDocsLink is called AND AP
      sData = profile.ReadProfileString("A/R Options", "Uncheck 3checkboxes", "")
      If sData = "1" Then
        chk3.Checked = True
      Else
        chk3.Checked = False
      End If
      '     Use voucher date:
      sData = profile.ReadProfileString("A/R Options", "Use Voucher Date", "")
      ' This key stores -1 for on, while the warning and checkbox keys above store 1.
      If sData = "-1" Then
        chk1.Checked = True
      Else
        chk1.Checked = False
      End If
      '     Use Documents Reports:
      sData = profile.ReadProfileString("Grids", "frmDocsLink", "")
      If sData = "1" Then
        chk2.Checked = True
      Else
        chk2.Checked = False
      End If
      '     Autom. loading docs:
      sKey = "5.40.03.000" 'ESR Options
      ' chkLoad is only ever set here, never cleared; without the access right or entry permission
      ' it keeps its current state.
      If g_DataEx.AccessRight(globalvars.g_lUserNr, sKey, -1, 0) Then
        bFlag = g_DataEx.IsItOkayToEnter("frmESROptions", "-1", bMango)
        If bFlag Then
          chkLoad.Checked = True
        End If
      End If

      '     Collect the MLC- records:
      bResult = FindADORecord(0, 1, m_dvClone, "MLCTF", "", "", "", False)
      ShowCounters()
      '     Load combis:
      LoadCustomerFields()

      '------------------------------------------------------------------------------------ A/P Options:
      g_PageCounterAP = F.GVal(profile.ReadProfileString("A/P Options", "ListPage", ""))
      txt3.Text = Format(g_PageCounterAP, "00")
      sHelp = Trim(CStr(globalvars.g_lCompanyNr))
      '     Use voucher date:
      sData = F.GVal(profile.ReadProfileString("A/P Options", "Use Voucher Date", ""))
      If sData = "-1" Then
        chk4.Checked = True
      Else
        chk4.Checked = False
      End If
      '     Warning messages:
      sData = F.GVal(profile.ReadProfileString("A/P Options", "Warning Message", ""))
      If sData = "1" Then
        chk6.Checked = True
      Else
        chk6.Checked = False
      End If
      '     Used when frmDocsLink is called AND AP
      sData = F.GVal(profile.ReadProfileString("A/P Options", "Uncheck 3checkboxes", ""))
      If sData = "1" Then
        chk7.Checked = True
      Else
        chk7.Checked = False
      End If
      '     Use Documents Reports:
      sData = F.GVal(profile.ReadProfileString("Grids", "frmDocsLinkAP", ""))
      If sData = "1" Then
        chk5.Checked = True
      Else
        chk5.Checked = False
      End If
      '     Charges for IBAN-payments:
      Select Case CShort(F.GVal(profile.ReadProfileString("A/P Options", "ChargesIBAN", "")))
        Case 0
          opt3.Checked = True
        Case 1
          opt0.Checked = True
        Case 2
          opt1.Checked = True
        Case 3
          opt2.Checked = True
      End Select
      '     Payment account:
      sData = Trim(profile.ReadProfileString("A/P Default", "PaymentAccount", ""))
      If Not (sData = "") Then
        txt4.Text = sData
        bResult = ShowAccountNr(txt4, lkpInfo0, sData, True, 1, globalvars.g_sCompanyCurrency, 2)
        If globalvars.g_bCCCOFlag Then
          If bResult Then
            sData = Trim(profile.ReadProfileString("A/P Default", "PaymentAccount", ""))
            ' Cleared first so values from an earlier call do not remain when one of the lookups
            ' below fails.
            m_ccTemp.Clear()
            bResult = GetAccountInfo(sData, 0)
            If bResult Then
              ' These keys are prefixed with the company number, e.g. company 3 reads "3C1" and
              ' "3O1".
              sData = Trim(profile.ReadProfileString("A/P Default", sHelp & "C1", ""))
              bResult = ShowCCCOAccountAR(sData, 0, Me, 0, 0, 5)
              If bResult Then
                m_ccTemp.CCAccount = sData
              End If
              sData = Trim(profile.ReadProfileString("A/P Default", sHelp & "O1", ""))
              bResult = ShowCCCOAccountAR(sData, 0, Me, 0, 0, 6)
              If bResult Then
                m_ccTemp.COAccount = sData
              End If
            End If
          End If
        End If
      End If
      '     Load combis:
      LoadSupplierFields()

      '------------------------------------------------------------------------------------ G/L Options:
      ShowCountersAP()
      globalvars.g_PageCounterGL = F.GVal(profile.ReadProfileString("G/L Options", "ListPage", ""))
      '      Ensure that the G/L Reports get a number:
      globalvars.g_PageCounterGL = Format(globalvars.g_PageCounterGL, "00")
      ' A missing or zero G/L list page is saved as 10 and read back, so the G/L reports always
      ' have a page number.
      If globalvars.g_PageCounterGL = 0 Then
        Call profile.SaveProfileString("G/L Options", "Listpage", Format(10, "00"), "")
        globalvars.g_PageCounterGL = F.GVal(profile.ReadProfileString("G/L Options", "ListPage", ""))
      End If
      '     Start the G/L options:
      sData = g_DataFunctionsDB.GetCTF("CNTR10", "1")
      txt5.Text = globalvars.g_PageCounterGL
      txt6.Text = sData
      '     Use voucher date:
      sData = profile.ReadProfileString("G/L Options", "Use Voucher Date", "")
      ' Here an empty entry, a setting never saved, counts as checked; only a saved value other
      ' than -1 unchecks it.
      If sData = "-1" Then
        chk8.Checked = True
      ElseIf sData = "" Then
        chk8.Checked = True 'Default - Most people want this.
      Else
        chk8.Checked = False
      End If
      '     Use warning message:
      sData = profile.ReadProfileString("G/L Options", "Warning Voucher", "")
      If sData = "-1" Then
        chk14.Checked = True
      ElseIf sData = "" Then
        chk14.Checked = True 'Default - Most people want this.
      Else
        chk14.Checked = False
      End If
      '     Use voucher date for Tax Accounting:
      sData = profile.ReadProfileString("G/L Options", "TAB Voucher Date", "")
      If sData = "-1" Then
        chk21.Checked = True
      Else
        chk21.Checked = False
      End If
      '     Do we have an optimized fontsize for the Caption:
      sData = profile.ReadProfileString("G/L Options", "Optimized FontSize", "")
      If sData = "-1" Then
        chk57.Checked = True
      Else
        chk57.Checked = False
      End If
      '     Autom. Position account to 2-account year
      sData = g_DataFunctionsDB.GetCTF("AUTOYR", "-1")
      If sData = "-1" Then
        chk53.Checked = True
        bAutoYear = True
      Else
        chk53.Checked = False
        bAutoYear = False
      End If

      '     Do we add the pagebreak category on EVERY level:
      sData = profile.ReadProfileString("G/L Options", "Add PageBreak Category", "")
      If sData = "-1" Then
        chk54.Checked = True
      Else
        chk54.Checked = False
      End If
      'context
      txt106.Text = g_DataFunctionsDB.GetCTF("dblNr", "")
      lkpInfo18.Text = g_DataFunctionsDB.GetCTF("dblNa", "")

    Catch ex As System.Exception
      '    Error trap for DisplayOptions
    Finally
      Me.Cursor = Cursors.Default
    End Try

    ' Runs after the Try block, so cmd0 ends disabled even when loading failed.
    cmd0.Enabled = False

  End Sub

#End Region

#Region "A/P Options"

  Public Sub LoadSupplierFields()

    Dim bResult As Boolean
    Try
      '     Load all the A/P combis
      ClearFormAP()
      '     Display the data:
      bResult = DisplayDataAP()

    Catch ex As System.Exception
      'erro handler
    End Try

  End Sub

#End Region

#Region "A/R Options"

  Public Sub LoadCustomerFields()

    Dim bResult As Boolean

    Try
      '     Load all the A/R combis
      ClearFormAR()
      '     Load first three combs with a digit for easy Copy/Paste
      LoadCombo1AR()
      '     Display the data:
      bResult = DisplayDataAR()

    Catch ex As System.Exception
      '    Error trap for LoadCustomerFields
    End Try

  End Sub

  Private Sub LoadCombo1AR()

    Dim i As Integer

    Try
      cbo7.Items.Clear()
      cbo8.Items.Clear()
      '
      For i = 1 To 4
        cbo7.Items.Add(i)
        cbo8.Items.Add(i)
      Next
      '     Display Elements as default
      cbo7.SelectedIndex = 0
      cbo8.SelectedIndex = 0

    Catch ex As System.Exception
      '    Error trap for LoadCombo1AR
    End Try

  End Sub

  Private Sub ClearFormAR()

    Dim i As Integer
    Try

      For i = 0 To 17
        '       Clear as much as possible
        If i < 7 Then
          ' Clears lkpInfo9 to lkpInfo15 for the seven coded fields and txt63 to txt80 for all
          ' eighteen fields.
          tbp10.Controls("lkpInfo" & CStr(i + 9)).Text = ""
          tbp10.Controls("lkpInfo" & CStr(i + 9)).Tag = 0
        End If
        tbp10.Controls("txt" & CStr(i + 63)).Text = ""
      Next i
      '     Default 31 days
      chk45.Checked = True

      cmd0.Enabled = False

    Catch ex As System.Exception
      '    Error trap for ClearFormAR
    End Try

  End Sub

  Private Function DisplayDataAR() As Boolean

    Dim i As Integer
    Dim sData As String, sHelp As String = ""
    Dim iHelp As Integer, dHelp As Double
    Dim bLen As Integer
    Dim bOkay As Boolean, bResult As Boolean
    Dim ADFLT1 As String
    Dim dvCode As DataView
    Dim bDummy As Boolean

    Try
      '     Run the 17 fields for the A/R Defaults from MLC001
      ADFLT1 = "MLC001"

      For i = 0 To 16
        '       Define the field
        Select Case i
          Case 0
            sHelp = "Cusacctn1"
            bLen = 10
          Case 1
            sHelp = "Cusacctn2"
            bLen = 10
          Case 2
            sHelp = "Cuscond"
            bLen = 2
          Case 3
            sHelp = "Cusboni"
            bLen = 2
          Case 4
            sHelp = "Cusvatcat"
            bLen = 2
          Case 5
            sHelp = "Cusabc"
            bLen = 2
          Case 6
            sHelp = "Cuscurrency"
            bLen = 3
          Case 7 To 16
            ' i = 7 gives "Cuscomm1" in txt70, up to i = 16 giving "Cuscomm10" in txt79.
            sHelp = "Cuscomm" & Format(i - 6, "")
            bLen = 30
        End Select

        dvCode = New DataView
        bResult = FindADORecord(0, 1, dvCode, "Defaults", "Module;Table;Field", "1;5;2;" & ADFLT1 & ";2;" & sHelp, "", False)
        If bResult Then
          sData = F.GetFieldContents(dvCode(0)("Text Value").ToString)
          If Len(sData) > 0 Then
            ' Stored text longer than the field is cut, e.g. an account keeps at most 10
            ' characters.
            tbp10.Controls("txt" & CStr(i + 63)).Text = F.Left(sData, bLen)
          End If
        End If
      Next i

      ' Called with False so the lookups fill the description labels next to each code without a
      ' message box; the result is not used here.
      bOkay = ValidateCodesAR(False)

      sHelp = "Cusremind"
      dvCode = New DataView
      bResult = FindADORecord(0, 1, dvCode, "Defaults", "Module;Table;Field", "1;5;2;" & ADFLT1 & ";2;" & sHelp, "", False)
      If bResult Then
        bDummy = dvCode(0)("Boolean Value")
        If bDummy Then
          ' Without a Cusremind record chk45 keeps the checked default set by ClearFormAR.
          chk45.Checked = True
        Else
          chk45.Checked = False
        End If
      End If

      '     Get the default categories for the A/R
      For i = 0 To 1
        Select Case i
          Case 0
            sHelp = "Cuspricecat"
          Case 1
            sHelp = "Cusdisccat"
        End Select
        dvCode = New DataView
        bResult = FindADORecord(0, 1, dvCode, "Defaults", "Module;Table;Field", "1;5;2;" & ADFLT1 & ";2;" & sHelp, "", False)
        If bResult Then
          iHelp = F.GVal(F.GetFieldContents(dvCode(0)("Numeric Value").ToString))
          ' Only 1 to 4 are taken because the combos hold 1 to 4; a stored 3 selects index 2. Any
          ' other value keeps the first item selected.
          If iHelp > 0 And iHelp < 5 Then
            ' i + 7 maps Cuspricecat to cbo7 and Cusdisccat to cbo8.
            CType(tbp10.Controls("cbo" & CStr(i + 7)), ComboBox).SelectedIndex = iHelp - 1
          End If
        End If
      Next i

      '     Get the defaults for credit limit
      sHelp = "Cuscredit"
      dvCode = New DataView
      bResult = FindADORecord(0, 1, dvCode, "Defaults", "Module;Table;Field", "1;5;2;" & ADFLT1 & ";2;" & sHelp, "", False)
      If bResult Then
        dHelp = g_DataFunctions.GetValue(F.GetFieldContents(dvCode(0)("Numeric Value").ToString), False)
        ' Zero or negative values leave txt80 blank as ClearFormAR left it; "Standard" shows two
        ' decimals with group separators, e.g. 5000 as 5,000.00 in an English culture.
        If dHelp > 0 Then
          txt80.Text = Format(dHelp, "Standard")
        End If
      End If
      '
      DisplayDataAR = True

    Catch ex As System.Exception
      '     Error trap for DisplayDataAR
    End Try

  End Function

  Private Function ValidateCodesAR( _
    Optional ByVal bShowError As Boolean = False _
    ) As Integer

    '     This method checks if a given code is feasyble
    Dim bResult As Boolean, bShow As Boolean
    Dim i As Integer, iPosition As Integer
    Dim sError As String = "", sCode As String

    Try


      If IsNothing(bShowError) Then
        bShow = True
      Else
        bShow = bShowError
      End If

      For i = 0 To 6
        iPosition = i
        sCode = Trim(tbp10.Controls("txt" & CStr(i + 63)).Text)

        Select Case i
          Case 0, 1
            If Len(sCode) > 0 Then
              ' The account lookup takes its currency from txt69 (Cuscurrency), which the load
              ' loop fills before validation runs.
              bResult = Not ShowAccountNr(tbp10.Controls("txt" & CStr(i + 63)), _
                                          tbp10.Controls("lkpInfo" & CStr(i + 9)), _
                                          sCode, True, "", txt69.Text, 3)
            End If
            ' sError is set for every field but shown only after a failed lookup ends the loop, so
            ' it always holds the message for that field.
            sError = g_Messages.ShowMessage(296) 'Account not found!

          Case 2
            If Len(sCode) > 0 Then
              bResult = Not ShowCondition(tbp10.Controls("txt" & CStr(i + 63)), lkpInfo11, sCode, -1)
            End If
            sError = g_Messages.ShowMessage(3)      'Value not found!

          Case 3
            If Len(sCode) > 0 Then
              bResult = Not ShowBoniCode(tbp10.Controls("txt" & CStr(i + 63)), lkpInfo12, sCode, True)
            End If
            sError = g_Messages.ShowMessage(3)      'Value not found!

          Case 4
            If Len(sCode) > 0 Then
              bResult = Not ShowVATCatA(sCode, -1, tbp10.Controls("txt" & CStr(i + 63)), lkpInfo13, "1")
            End If
            sError = g_Messages.ShowMessage(3)      'Value not found!

          Case 5
            If Len(sCode) > 0 Then
              bResult = Not ShowABCCode(tbp10.Controls("txt" & CStr(i + 63)), lkpInfo14, sCode, True)
            End If
            sError = g_Messages.ShowMessage(3)      'Value not found!

          Case 6
            If Len(sCode) > 0 Then
              bResult = Not ShowCurrency(sCode, -1, tbp10.Controls("txt" & CStr(i + 63)), lkpInfo15)
            End If
            sError = g_Messages.ShowMessage(3)      'Value not found!
        End Select

        ' An empty code skips its lookup and leaves bResult False, so blank fields count as valid;
        ' only a failed lookup ends the loop.
        If bResult Then
          '     Fault identified! STOP here!
          Exit For
        End If
      Next i

      '     ErrorMessage
      If bResult And bShow Then
        '  Code or account not found!
        Beep()
        MsgBox(sError, 48, Me.Text)
        ' After Exit For, i still indexes the failing field, e.g. i = 4 puts the focus on txt67.
        tbp10.Controls("txt" & CStr(i + 63)).Focus()
      End If

    Catch ex As System.Exception
      '    Error trap for ValidateCodesAR
    End Try

    ' Not bResult stored in an Integer gives -1 when every code was found and 0 at the first
    ' missing one.
    ValidateCodesAR = Not (bResult)

  End Function

  Private Function ShowBoniCode(ByVal txt As TextBox, ByVal lbl As Label, _
    ByVal sWhatTemp As String, ByVal bWhatFlag As Boolean)
    'Descr.: The function populates the textboxes with code and description
    'Called by: frmCusomter/Inventory
    'Calls: db
    'Parameters:  txt - the code txt-field
    '             lbl - label next to txt-field;
    '             Wht - what do we need to show;
    '             bWhtf  - flaq for updating the textfield and the description
    Dim dvBoni As DataView
    Dim bResult As Boolean
    Try

      ' Returns True only for a non-empty code found in Boni; otherwise the result stays unset.
      If F.Length(sWhatTemp) > 0 Then
        dvBoni = New DataView
        bResult = FindADORecord(0, 1, dvBoni, "Boni", "Code", "::" & sWhatTemp, "", False)
        If bResult Then
          ' With bWhatFlag False the code is only checked for existence and the controls are left
          ' alone.
          If bWhatFlag Then
            txt.Text = sWhatTemp
            lbl.Text = Trim(dvBoni.Item(0)("Description").ToString)
            'Next please
            lbl.Tag = 0
          End If
          ShowBoniCode = True
        End If
      End If

    Catch ex As System.Exception
      ' error trap for ShowBoni
    Finally

    End Try

  End Function

  Private Function ShowABCCode(ByVal txt As TextBox, ByVal lbl As Label, _
  ByVal sWhatCode As String, ByVal bWhatFlag As Boolean)
    'Descr.: The function populates the textboxes with code and description
    'Called by: frmCusomter/Inventory
    'Calls: db
    'Parameters:  txt - the code txt-field
    '             lbl - label next to txt-field;
    '             Wht - what do we need to show;
    '             bWhtf  - flaq for updating the textfield and the description
    Dim dvTemp As DataView
    Dim bResult As Boolean

    Try

      If F.Length(sWhatCode) > 0 Then
        dvTemp = New DataView
        bResult = FindADORecord(0, 1, dvTemp, "ABC Codes 2", "Code", "::" & sWhatCode, "", False)
        If bResult Then
          If bWhatFlag Then
            txt.Text = sWhatCode
            lbl.Text = Trim(dvTemp.Item(0)("Description").ToString)
            'Next please
            lbl.Tag = 0
          End If
          ShowABCCode = True
        End If
      End If

    Catch ex As Exception
      ' error trap for ShowABC
    Finally

    End Try

  End Function

  Private Function DisplayDataAP() As Boolean

    Dim i As Integer
    Dim sData As String, sHelp As String = ""
    Dim dHelp As Double
    Dim bLen As Integer
    Dim bOkay As Boolean, bResult As Boolean
    Dim ADFLT2 As String
    Dim dvCode As DataView
    Dim bDummy As Boolean

    Try
      '     Run the fields for the A/P Defaults from MLS001
      ADFLT2 = "MLS001"

      For i = 0 To 16
        '       Define the field
        Select Case i
          Case 0
            sHelp = "Supacctn1"
            bLen = 10
          Case 1
            sHelp = "Supacctn2"
            bLen = 10
          Case 2
            sHelp = "Supcond"
            bLen = 2
          Case 3
            sHelp = "Supvatcat"
            bLen = 2
          Case 4
            sHelp = "Supcurrency"
            bLen = 3
          Case 5 To 14
            sHelp = "Supcomm" & Format(i - 4, "")
            bLen = 30
          Case 15, 16
            ' Comments 1 and 2 sit in txt61 and txt62, above txt53 to txt60 (comments 3 to 10).
            sHelp = "Supcomm" & Format(i - 14, "")
            bLen = 30
        End Select

        dvCode = New DataView
        bResult = FindADORecord(0, 1, dvCode, "Defaults", "Module;Table;Field", "1;6;2;" & ADFLT2 & ";2;" & sHelp, "", False)
        If bResult Then
          sData = F.GetFieldContents(dvCode(0)("Text Value").ToString)
          ' Like "[5.6]" matches a single character 5, "." or 6, so only i = 5 and i = 6 are
          ' skipped; 15 and 16 have two characters and do not match. Those two would land on txt51
          ' and txt52, which hold credit line and minimum order further down.
          If Not CStr(i) Like "[5.6]" Then
            If Len(sData) > 0 Then
              tbp12.Controls("txt" & CStr(i + 46)).Text = F.Left(sData, bLen)
            End If
          End If
        End If
      Next i

      ' Called with False so the lookups fill the description labels next to each code without a
      ' message box; the result is not used here.
      bOkay = ValidateCodesAP(False)

      sHelp = "Supdtaenabled"
      dvCode = New DataView
      bResult = FindADORecord(0, 1, dvCode, "Defaults", "Module;Table;Field", "1;6;2;" & ADFLT2 & ";2;" & sHelp, "", False)
      If bResult Then
        bDummy = dvCode(0)("Boolean Value")
        If bDummy Then
          chk44.Checked = True
        Else
          chk44.Checked = False
        End If
      End If

      '     Get the defaults for credit line and minimum order
      For i = 0 To 1
        Select Case i
          Case 0
            sHelp = "Supcreditline"
          Case 1
            sHelp = "Supminorder"
        End Select
        dvCode = New DataView
        bResult = FindADORecord(0, 1, dvCode, "Defaults", "Module;Table;Field", "1;6;2;" & ADFLT2 & ";2;" & sHelp, "", False)
        If bResult Then
          dHelp = g_DataFunctions.GetValue(F.GetFieldContents(dvCode(0)("Numeric Value").ToString), False)
          If dHelp > 0 Then
            ' i + 51 puts Supcreditline in txt51 and Supminorder in txt52, with the same rule that
            ' only positive values are shown.
            tbp12.Controls("txt" & CStr(i + 51)).Text = Format(dHelp, "Standard")
          End If
        End If
      Next i

      cmd0.Enabled = False
      '
      DisplayDataAP = True

    Catch ex As System.Exception
      '     Error trap for DisplayDataAP
    End Try

  End Function

  Private Function ValidateCodesAP( _
    Optional ByVal bShowError As Boolean = False _
    ) As Integer

    'This method checks if a given code is feasyble
    Dim bResult As Boolean, bShow As Boolean
    Dim i As Integer, iPosition As Integer
    Dim sError As String = "", sCode As String

    bShow = bShowError

    ' There is no Try here, so an exception from a lookup goes to the handler in DisplayDataAP.
    For i = 0 To 4
      iPosition = i
      sCode = Trim(tbp12.Controls("txt" & CStr(i + 46)).Text)

      Select Case i
        Case 0, 1
          If Len(sCode) > 0 Then
            ' The account lookup takes its currency from txt50 (Supcurrency), filled by the load
            ' loop before validation.
            bResult = Not ShowAccountNr(tbp12.Controls("txt" & CStr(i + 46)), _
                                        tbp12.Controls("lkpInfo" & CStr(i + 4)), _
                                        sCode, True, "", txt50.Text, 3)
          End If
          sError = g_Messages.ShowMessage(296)       'Account not found!

        Case 2
          If Len(sCode) > 0 Then
            bResult = Not ShowCondition(tbp12.Controls("txt" & CStr(i + 46)), lkpInfo6, sCode, -1)
          End If
          sError = g_Messages.ShowMessage(3)           'Value not found!

        Case 3
          If Len(sCode) > 0 Then
            bResult = Not ShowVATCatA(sCode, -1, tbp12.Controls("txt" & CStr(i + 46)), lkpInfo7, "2")
          End If
          sError = g_Messages.ShowMessage(3)            'Value not found!

        Case 4
          If Len(sCode) > 0 Then
            bResult = Not ShowCurrency(sCode, -1, tbp12.Controls("txt" & CStr(i + 46)), lkpInfo8)
          End If
          sError = g_Messages.ShowMessage(3)            'Value not found!
      End Select

      If bResult Then
        '     Fault identified! STOP here!
        Exit For
      End If
    Next i

    '     ErrorMessage
    If bResult And bShow Then
      '  Code or account not found!
      Beep()
      MsgBox(sError, 48, Me.Text)
      ' After Exit For, iPosition equals i and points at the failing field.
      tbp12.Controls("txt" & CStr(iPosition + 46)).Focus()
    End If

    ValidateCodesAP = Not (bResult)

  End Function

  Public Function ShowCurrency(ByVal sWhatCode As String, ByVal bWhatFlag As Integer, ByVal txt As TextBox, ByVal lbl As Label) As Boolean

    'Descr.: The function populates the textboxes with code and description
    'Called by: frmCusomter
    'Calls: db
    'Parameters:  txt - the code textbox field
    '              lbl - label next to txt-field
    '             sWhatCode - Code
    '             bWhatFlag - Flag for updating of commentfields

    Dim dvCurr As DataView
    Dim bResult As Boolean

    Try
      If F.Length(sWhatCode) > 0 Then
        dvCurr = New DataView
        bResult = FindADORecord(0, 0, dvCurr, "Currencies", "Currency", "::" & sWhatCode, "", False)
        If bResult Then
          ' A zero flag only checks that the currency exists without touching the controls.
          If bWhatFlag Then
            txt.Text = sWhatCode
            ' lbl may be Nothing; then only the code box is updated.
            If Not IsNothing(lbl) Then
              lbl.Text = Trim(dvCurr.Item(0)("Text").ToString)
              'Next please
              lbl.Tag = 0
            End If
          End If
          ShowCurrency = True
        End If
      End If

    Catch ex As Exception
      ' error trap for ShowCurrency
    Finally

    End Try

    Return ShowCurrency

  End Function


#End Region

End Class
