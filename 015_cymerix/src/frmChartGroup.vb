' Edits or adds one class, group or sub-group row of the Chart of Accounts table and places it in
' the chart tree shown by frmChartOfAcct. A caller sets m_lNr (0 for a new entry), SetChildren and
' shKind, then SetFormInfo fills the parent combo boxes and, when the row exists, the fields.
' Picking a parent in a combo box sets the entry's kind one level below that parent, and
' SetParentFlags sets the debit-side box from a category and type. Saving validates the input,
' writes the row, cascades its type to lower rows in Chart of Accounts and MLG001, then adds,
' moves or renames the tree node. Option Compare Text makes the = comparisons of codes here
' case-insensitive.
Option Compare Text
#Region "Option Statements"
Option Strict Off
Option Explicit On
#End Region

#Region "Imports Statements"
Imports System.Data.Oledb
Imports inntact.inntactDM
Imports System.Windows.Forms.TreeNode
#End Region

''' <summary>
''' Control names are built from numbers at run time. txt0 is the code and txt1 the description.
''' chk0 to chk3 hold the VAT, depreciation, debit-side and Bruttogewinn flags. opt0 to opt2 in grp0
''' give the entry's kind, and opt3 to opt5 in grp1 pair with cbo0 to cbo2 to pick a parent
''' category, class or group.
''' </summary>
Public Class frmChartGroup

#Region "Class Object"
    ''' <summary>
    ''' Number of child rows of the edited entry, supplied through SetChildren; SetFormInfo leaves
    ''' the parent choice and the debit-side box enabled only when it is 0.
    ''' </summary>
    Private m_lChildren As Integer
#End Region

#Region "Declarations"
    ''' <summary>
    ''' SetFormInfo sets bAddFlag: True when no row has Nr m_lNr. After a successful save, SaveData
    ''' then resets the form for another entry instead of closing it.
    ''' </summary>
    Private bAddFlag As Boolean, bBusy As Boolean
    ''' <summary>
    ''' True while SetFormInfo fills the form; SetParentFlags returns at once while it is set, so
    ''' the opt_Click calls made during loading do not overwrite the debit-side value read from the
    ''' database.
    ''' </summary>
    Private bLoading As Boolean
    ''' <summary>
    ''' Set when a parent combo box changes selection; SaveData1 then rebuilds the tree node under
    ''' its parent path instead of only renaming it.
    ''' </summary>
    Private bComboBox As Boolean = False
    ''' <summary>
    ''' m_lNr is the Nr of the row being edited, or 0 or an unmatched number for a new one; after an
    ''' insert it is replaced by the new row's Nr. SaveData1 compares shKind with the stored Kind
    ''' when choosing how to move an edited node, and resets shKind to 0 after an insert.
    ''' </summary>
    Public m_lNr As Integer, shKind As Short
    ''' <summary>
    ''' Set by CheckFieldType from the Nr column's schema flags; when False, SaveData1 assigns the
    ''' next Nr itself before inserting.
    ''' </summary>
    Private bAutoInc As Boolean
#End Region

#Region "Property Functions"
    ''' <summary>
    ''' Reads or sets m_lChildren; it needs to be set before SetFormInfo, which reads it to lock the
    ''' parent choice of an entry that already has children.
    ''' </summary>
    Public Property SetChildren() As Integer
        Get
            SetChildren = m_lChildren
        End Get
        Set(ByVal lValue As Integer)
            m_lChildren = lValue
        End Set
    End Property
#End Region

#Region "Set Form Info"
    ' e.g. fill combobox
    Function SetFormInfo() As Boolean
        '-----------------------------
        Try

            Dim arrData() As String
            Dim bReturn, bReturn1, bRtrnChk, bRtrnChk1 As Boolean
            Dim rs, rs1 As New DataView
            Dim lData As Integer
            Dim shIndex, shType, iKindNr, shCategory As Short
            Dim sData As String = String.Empty, sDate As String

            ' bLoading is raised before anything else so the opt_Click calls below leave the
            ' debit-side box alone. ClearForm and LoadCombo run next because the stored parent
            ' codes are matched against the freshly filled lists.
            bLoading = True
            ClearForm()
            LoadCombo()

            ' Edit mode applies only when a row with Nr m_lNr exists; otherwise the cleared form
            ' is left for a new entry and bAddFlag is set.
            bReturn = FindADORecord(0, 1, rs, "Chart of Accounts", "Nr", CStr(m_lNr), "", False)
            If rs.Count > 0 Then

                bAddFlag = False                                        'we are editing
                sDate = Format((rs(0)("Code").ToString), "{0}")
                txt0.Text = sDate                                       'get data
                bRtrnChk = True 'for group change
                ' The code of an existing entry is locked, which also makes ValidateCode skip its
                ' duplicate check.
                txt0.ReadOnly = True                                    'code
                sDate = Format((rs(0)("Description").ToString), "{0}")
                txt1.Text = sDate
                lblNr.Text = Format(m_lNr, "")
                If rs(0)("VAT Group Flag") Then chk0.Checked = True
                If rs(0)("Depr Group Flag") Then chk1.Checked = True
                ' The Bruttogewinn column is read inside its own Try, so a table without that
                ' column still loads the other fields.
                Try
                    If rs(0)("Bruttogewinn") Then chk3.Checked = True
                Catch ex As Exception

                End Try
                iKindNr = rs(0)("Kind")
                ' Kind selects the radio button in grp0. Calling opt_Click runs its fallback for
                ' disabled options, while SetParentFlags stays idle because bLoading is True. VAT
                ' and depreciation boxes are disabled for classes and groups, so only a sub-group
                ' can change them.
                Select Case iKindNr
                    Case 2              'set radiobutton, 2 = group
                        opt1.Checked = True
                        Call opt_Click(opt1, Nothing)
                        chk0.Enabled = False
                        chk1.Enabled = False
                    Case 3              'set radiobutton, 3 = sub-group
                        opt2.Checked = True
                        Call opt_Click(opt2, Nothing)
                    Case Else           'set radiobutton, 1 = class
                        opt0.Checked = True
                        Call opt_Click(opt0, Nothing)
                        chk0.Enabled = False
                        chk1.Enabled = False
                End Select

                ' A sub-group stores its parent group's code in Group. Each cbo2 item carries the
                ' parent's Nr after 100 spaces, so the Nr is split off and turned back into a code
                ' with ReturnCode before the comparison. Example: the item '200 - Sales' &
                ' Space(100) & '41' splits into '200 - Sales' and '41', and the code returned for
                ' 41 is compared with the stored Group.
                If iKindNr = 3 Then
                    sDate = Format((rs(0)("Group").ToString), "{0}")
                    If F.Length(sDate) > 0 Then
                        For shIndex = 0 To cbo2.Items.Count - 1
                            arrData = Split(cbo2.Items.Item(shIndex).ToString, Space(100), , CompareMethod.Text)
                            lData = CInt(arrData(1).ToString)
                            sData = ReturnCode(lData, 0)
                            If sDate = sData Then
                                'parent group
                                cbo2.SelectedIndex = shIndex
                                opt5.Checked = True
                                Exit For
                            End If
                        Next
                    End If
                End If

                ' Groups and sub-groups both store their class code; this match selects it in cbo1
                ' and checks opt4, which the loop further down can replace with the deeper cbo2
                ' choice.
                If iKindNr >= 2 Then
                    sDate = Format((rs(0)("Class").ToString), "{0}")
                    If F.Length(sDate) > 0 Then
                        For shIndex = 0 To cbo1.Items.Count - 1
                            arrData = Split(cbo1.Items.Item(shIndex).ToString, Space(100), , CompareMethod.Text)
                            lData = CInt(arrData(1).ToString)
                            sData = ReturnCode(lData, 0)
                            If sDate = sData Then
                                'parent class
                                cbo1.SelectedIndex = shIndex
                                opt4.Checked = True
                                Exit For
                            End If
                        Next
                    End If
                End If

                ' The entry's Category decides whether the Bruttogewinn box is shown: only
                ' category 2 shows it.
                shCategory = CShort(F.GVal(Format(rs(0)("Category"), ""))) 'get Category_ID
                If shCategory = 2 Then
                    chk3.Visible = True
                Else
                    chk3.Visible = False
                End If
                ' Looks for the category item whose row has the same Category value as the entry.
                ' Each item's Nr is looked up in the table, so this loop runs one query per item
                ' until it finds a match, in either database type.
                For shIndex = 0 To cbo0.Items.Count - 1
                    arrData = Split(cbo0.Items.Item(shIndex).ToString, Space(100), , CompareMethod.Text)
                    lData = CInt(arrData(1).ToString)
                    bReturn1 = FindADORecord(0, 1, rs1, "Chart of Accounts", "Nr", CStr(lData), "", False)
                    If g_nDatabaseType = 1 Then
                        If rs1.Count <> 0 Then
                            shType = F.GVal(Format(CStr(rs1(0)("Category").ToString), "{0}"))
                            If shType = shCategory Then
                                'get Category_ID and locate in Category combobox
                                cbo0.SelectedIndex = shIndex
                                opt3.Checked = True
                                Exit For
                            End If
                        End If
                    Else
                        If rs1.Count <> 0 Then
                            shType = F.GVal(Format(CStr(rs1(0)("Category").ToString), "{0}"))
                            If shType = shCategory Then
                                'get Category_ID and locate in Category combobox
                                cbo0.SelectedIndex = shIndex
                                opt3.Checked = True
                                Exit For
                            End If
                        End If
                    End If

                Next

                ' Checks the radio button of the deepest parent level that has a selection,
                ' scanning group, then class, then category. Example: a sub-group with both cbo2
                ' and cbo1 selected ends with opt5 checked, so saving treats the group as its
                ' parent.
                For shIndex = 2 To 0 Step -1
                    If CType(Controls("grp1").Controls("cbo" & shIndex), ComboBox).SelectedIndex >= 0 Then
                        CType(Controls("grp1").Controls("opt" & shIndex + 3), RadioButton).Checked = True
                        Exit For
                    End If
                Next shIndex

                ' With m_lChildren at 0 the parent group box and the debit-side box stay enabled;
                ' any other count disables both for this entry.
                bReturn = m_lChildren = 0

                grp1.Enabled = bReturn
                chk2.Enabled = bReturn

                ' Type holds the value SaveData1 derives from category and debit side, so 1, 3, 5
                ' and 6 map back to a checked box and every other value to an unchecked one.
                shType = CShort(F.GVal(Format(rs(0)("Type").ToString, "{0}")))

                'Set the checkbox according to what is setup in the database
                Select Case shType
                    Case 1, 3, 5, 6
                        chk2.Checked = True
                    Case Else
                        chk2.Checked = False
                End Select

            Else

                bAddFlag = True

            End If

            ' Save starts disabled because opt_Click and the text events enabled it while the
            ' fields were being filled; SetParentFlags then runs once, with loading over.
            cmd1.Enabled = False
            bLoading = False
            Call SetParentFlags()

        Catch ex As Exception

        End Try

    End Function
#End Region

#Region "LoadCombo"
    ''' <summary>
    ''' Fills the three parent combo boxes from one query: rows with Kind below 3 and Category up to
    ''' a limit, ordered by Code. Each row goes into cboN, where N is its Kind, so categories (Kind
    ''' 0) go to cbo0, classes (Kind 1) to cbo1 and groups (Kind 2) to cbo2.
    ''' </summary>
    Private Sub LoadCombo()

        Try

            Dim shIndex As Short, shClass_ID As Short, lNr As Integer
            Dim rs As New DataView
            Dim sSQL As String, sName As String, sCode As String, sDescription As String

            'clear combo boxes
            cbo0.Items.Clear()
            cbo1.Items.Clear()
            cbo2.Items.Clear()

            Dim sValue As String

            ' The category limit is 5 under the CCCO flag and 2 otherwise, so without that flag
            ' rows whose Category is above 2 appear in none of the lists.
            If globalvars.g_bCCCOFlag Then
                sValue = "5"           'category flag = 5 for CCCO
            Else
                sValue = "2"           'category flag = 2, EU only
            End If

            sSQL = "SELECT [Chart of Accounts].Kind, [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description " & _
                  "From [Chart of Accounts] " & _
                  "Where ((([Chart of Accounts].Kind) < 3) AND (([Chart of Accounts].Category)<=" & sValue & ")) " & _
                  "ORDER BY [Chart of Accounts].Code;"

            'open recordset
            rs = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

            If rs.Count > 0 Then

                'populate combo box
                For shIndex = 0 To rs.Count - 1

                    lNr = rs(shIndex)("Nr")
                    shClass_ID = rs(shIndex)("Kind")
                    sCode = Format((rs(shIndex)("Code").ToString), "{0}")
                    sDescription = Format((rs(shIndex)("Description").ToString), "{0}")
                    If F.Length(sDescription) > 0 Then
                        sCode = sCode & " - " & sDescription
                    End If

                    ' Each item is the display text, 100 spaces and the row's Nr. Every reader of
                    ' these items splits on Space(100) and takes element 1 as the Nr. Example:
                    ' code 100, description Cash and Nr 7 give '100 - Cash' followed by 100 spaces
                    ' and '7'; with an empty description only the code is shown.
                    sName = sCode & Space(100) & CStr(lNr)
                    CType(Controls("grp1").Controls("cbo" & shClass_ID), ComboBox).Items.Add(sName)

                Next shIndex

            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Clear Form"
    ''' <summary>
    ''' Resets the form to a new-entry state: code and description empty, VAT and depreciation boxes
    ''' cleared, no parent selected, kind class with a category parent, debit side unchecked and
    ''' enabled, code editable, Save disabled. grp0 is disabled, so the kind can only follow the
    ''' parent picked in grp1.
    ''' </summary>
    Private Sub ClearForm()

        Dim shIndex As Short

        Try

            'clear text boxes
            For shIndex = 0 To 1
                Controls("txt" & shIndex).Text = ""
                CType(Controls("chk" & shIndex), CheckBox).Checked = False
            Next shIndex

            For shIndex = 0 To 2
                CType(Controls("grp1").Controls("cbo" & shIndex), ComboBox).SelectedIndex = -1
            Next shIndex

            grp0.Enabled = False
            grp1.Enabled = True
            chk2.Checked = False
            chk2.Enabled = True
            txt0.ReadOnly = False
            opt0.Checked = True
            opt3.Checked = True
            lblNr.Text = ""
            cmd1.Enabled = False

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Option and Combo Box Click"
    ''' <summary>
    ''' Handles all six radio buttons. A checked option that is disabled falls back to a shallower
    ''' parent level: group to class, class to category. For the grp1 buttons opt3 to opt5 it checks
    ''' the grp0 button three below, so a category parent makes a class, a class parent a group and
    ''' a group parent a sub-group, and then refreshes the debit-side box.
    ''' </summary>
    Private Sub opt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles opt0.Click, opt1.Click, opt2.Click, opt3.Click, opt4.Click, opt5.Click

        Dim shIndex As Short
        Try

            shIndex = CShort(F.GVal(sender.name))
            cmd1.Enabled = True

            If (opt5.Checked And opt5.Enabled = False) Then
                If opt4.Enabled Then
                    opt4.Checked = True
                Else
                    opt3.Checked = True
                End If
            End If
            If (opt4.Checked And opt4.Enabled = False) Then
                opt3.Checked = True
            End If
            If shIndex > 2 Then
                CType(Controls("grp0").Controls("opt" & shIndex - 3), RadioButton).Checked = True
                SetParentFlags()
            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Option Click"
    ''' <summary>
    ''' Repeats opt_Click's fallback for disabled group and class options and enables Save, but does
    ''' not sync the kind or the debit-side box; shIndex is not read.
    ''' </summary>
    Private Sub option_Click(ByVal shIndex As Short)
        '-----------------------------------
        Try

            cmd1.Enabled = True

            If (opt5.Checked And opt5.Enabled = False) Then
                If opt4.Enabled Then
                    opt4.Checked = True
                Else
                    opt3.Checked = True
                End If
            End If
            If (opt4.Checked And opt4.Enabled = False) Then
                opt3.Checked = True
            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Set_Parent_Flags"
    ' sets the Debit Side flag according to the category of the parent

    Private Sub SetParentFlags()
        '-----------------------------------
        Try

            ' Skipped while SetFormInfo loads. Otherwise it sets chk2 from a Category and Type
            ' value: for a category parent it uses the chosen category row; for other parents it
            ' uses the edited row when it exists and the chosen parent row for a new entry.
            If bLoading Then Exit Sub

            Dim rs As New DataView, sData As String
            Dim lData As Integer
            Dim shClass As Short, shCategory As Short, shType As Short
            Dim bRtrnChk1, bRtrnChk2, bRtrnChk3, bRtrnChk4 As Boolean
            Dim shSkipFlag As Short, shDeprFlag As Short, shCurrentClass As Short
            Dim shIndex As Short
            Dim sArray() As String

            ' The checked grp1 button gives the parent level, 0 to 2; when none is checked the
            ' level stays 0.
            For shIndex = 3 To 5
                If CType(Controls("grp1").Controls("opt" & shIndex), RadioButton).Checked Then
                    shCurrentClass = CShort(shIndex - 3)
                    Exit For
                End If
            Next shIndex

            ' Nr of the chosen parent, or 0 when its combo box has no selection; with 0 the lookup
            ' below finds a row only if one has Nr 0.
            shClass = CShort(CType(Controls("grp1").Controls("cbo" & shCurrentClass), ComboBox).SelectedIndex)
            If shClass >= 0 Then
                sArray = Split(CType(Controls("grp1").Controls("cbo" & shCurrentClass), ComboBox).Text.ToString, Space(100), , CompareMethod.Text)
                lData = CInt(sArray(1).ToString)
            Else
                lData = 0
            End If

            If shCurrentClass = 0 Then 'we changed category
                bRtrnChk1 = FindADORecord(0, 1, rs, "Chart of Accounts", "Nr", CStr(lData), "", False)
                If rs.Count <> 0 Then
                    shCategory = CShort(F.GVal(Format(CStr(rs(0)("Category").ToString), "{0}")))
                    ' Categories 1 and 2 leave the choice free; 3 and 4 force debit side on and
                    ' lock it. Other values leave chk2 as it was.
                    Select Case shCategory   'check category
                        Case 1, 2
                            chk2.Enabled = True          'enabled, Debit Side
                        Case 3, 4
                            chk2.Checked = True
                            chk2.Enabled = False         'disabled, Debit Side
                    End Select
                Else
                    chk2.Enabled = True
                End If
            Else                                            'we changed class or group option button
                bRtrnChk1 = FindADORecord(0, 1, rs, "Chart of Accounts", "Nr", CStr(m_lNr), "", False) 'check parent_class type
                If rs.Count <> 0 Then
                    chk2.Enabled = True
                    shCategory = CShort(F.GVal(Format(CStr(rs(0)("Category").ToString), "{0}")))
                    shType = CShort(F.GVal(Format(CStr(rs(0)("Type").ToString), "{0}")))
                    ' Category 1 checks the box only for Type 1 and category 2 only for Type 3,
                    ' the same pairs SaveData1 writes for a checked box; categories 3 and 4 always
                    ' check it.
                    Select Case shCategory   'check category
                        Case 1
                            If shType = 1 Then chk2.Checked = True Else chk2.Checked = False
                        Case 2
                            If shType = 3 Then chk2.Checked = True Else chk2.Checked = False
                        Case 3
                            chk2.Checked = True
                        Case 4
                            chk2.Checked = True
                    End Select
                Else
                    chk2.Enabled = True
                    bRtrnChk3 = FindADORecord(0, 1, rs, "Chart of Accounts", "Nr", CStr(lData), "", False)
                    If rs.Count <> 0 Then
                        chk2.Enabled = True
                        shCategory = CShort(F.GVal(Format(CStr(rs(0)("Category").ToString), "{0}")))
                        shType = CShort(F.GVal(Format(CStr(rs(0)("Type").ToString), "{0}")))
                        Select Case shCategory   'check category
                            Case 1
                                If shType = 1 Then chk2.Checked = True Else chk2.Checked = False
                            Case 2
                                If shType = 3 Then chk2.Checked = True Else chk2.Checked = False
                            Case 3
                                chk2.Checked = True
                            Case 4
                                chk2.Checked = True
                        End Select
                    End If
                End If
            End If
            Exit Sub

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Form Activated"
    ''' <summary>
    ''' A new entry starts in the code box and an existing one in the description box, since its
    ''' code is read-only.
    ''' </summary>
    Private Sub frmChartGroup_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated

        Try

            If m_lNr = 0 Then
                txt0.Focus()
            Else
                txt1.Focus()
            End If
            Me.Cursor = Cursors.Default

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Form Load"
    ''' <summary>
    ''' Applies translated labels when the language file loaded, shows the number, and reads whether
    ''' Nr is auto-numbered before any save needs bAutoInc.
    ''' </summary>
    Private Sub frmChartGroup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        Try

            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
            lblNr.Text = Format(m_lNr, "")
            CheckFieldType()
            bComboBox = False

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "CheckFieldtype"
    ''' <summary>
    ''' Opens its own connection through the JetOleDb provider factory using the connection string
    ''' from DbCompanyHelperDA and reads the schema row for column Nr in Chart of Accounts. bAutoInc
    ''' is set by comparing COLUMN_FLAGS with one value for database type 0 and another for any
    ''' other type. If no schema row comes back, bAutoInc stays False and SaveData1 numbers new rows
    ''' itself.
    ''' </summary>
    Private Sub CheckFieldType()
        Dim oDbEngine As fennoNex.DbCompanyHelperDA
        Dim DbConn As Common.DbConnection = Nothing, dtSchema As DataTable

        oDbEngine = New fennoNex.DbCompanyHelperDA
        Dim drSchema() As DataRow

        Dim CreateutField As quanoNex.CreateutField = Nothing

        Try
            DbConn = Common.DbProviderFactories.GetFactory("JetOleDb").CreateConnection() : DbConn.ConnectionString = oDbEngine.ConnectionString

            DbConn.Open()

            dtSchema = DbConn.GetSchema("Columns", New String() {Nothing, Nothing, "Chart of Accounts", "Nr"})
            drSchema = dtSchema.Select()

            If drSchema.Length > 0 Then
                If g_nDatabaseType = 0 Then

                    bAutoInc = (drSchema(0)("COLUMN_FLAGS") = 90)

                Else

                    bAutoInc = (drSchema(0)("COLUMN_FLAGS") = 16)

                End If
            End If

        Catch ex As Exception

        Finally
            DbConn.Close()
            DbConn = Nothing

        End Try
    End Sub
#End Region

#Region "Control Events"
    ''' <summary>
    ''' Selects all text on the first click into a box when nothing is selected. bSelect then stops
    ''' later clicks from selecting everything again until txt_Leave clears it, so the user can
    ''' place the caret.
    ''' </summary>
    Private Sub txt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles txt0.Click, txt1.Click
        '-------------------------------------------------------------------------------------------------
        Dim txtData As TextBox = sender
        Dim sData As String

        Try

            If bSelect = False Then
                sData = txtData.SelectedText
                If sData.Trim.Length = 0 Then
                    txtData.SelectAll()
                    bSelect = True
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Selecting the whole entry on focus lets typing replace it.
    ''' </summary>
    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txt0.GotFocus, txt1.GotFocus
        '-------------------------------------------------------------------------------------------------------
        Try

            CType(sender, TextBox).SelectAll()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub txt_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txt0.Leave, txt1.Leave
        '--------------------------------------------------------------------------------------------
        Try

            bSelect = False

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Any edit of code or description enables Save; SetFormInfo disables it again after filling
    ''' these boxes.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txt0.TextChanged, txt1.TextChanged
        '----------------------------------------------------------------------------------------------------------------
        Try

            cmd1.Enabled = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' cmd0 runs the ChartAccountStart click action and closes the form. cmd1 saves only when
    ''' AccessRight grants the current user this form's ID.
    ''' </summary>
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd0.Click, cmd1.Click
        '-------------------------------------------------------------------------------------------
        Dim sFormID As String

        Try

            ' initialize
            Me.Cursor = Cursors.WaitCursor

            Select Case F.GVal(sender.name)
                Case 0
                    Call ClickFunction("ChartAccountStart")
                    Me.Close()
                Case 1
                    sFormID = "7.80.03.004"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sFormID, 0, 0) Then
                        SaveData()
                    End If
            End Select

            Me.Cursor = Cursors.Default

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs validation, the row save and the Bruttogewinn update in that order, each only if the
    ''' step before it succeeded. After an add it reloads the combo boxes so the new entry can be
    ''' picked as a parent, clears the form and sets m_lNr to 0; bAddFlag stays True, so the form
    ''' goes on adding. After an edit the form closes.
    ''' </summary>
    Private Sub SaveData()

        Try

            If ValidateData() Then
                If SaveData1() Then
                    SaveBruttogewinn()
                    If bAddFlag Then
                        LoadCombo()
                        ClearForm()
                        m_lNr = 0
                        txt0.Focus()
                    Else
                        Me.Close()
                    End If
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes the entry, then updates the tree on frmChartOfAcct. The kind comes from the grp0
    ''' button (1 class, 2 group, 3 sub-group) and the parent Nr lData from the combo box of the
    ''' checked grp1 button. Returns True only when every step runs without an exception.
    ''' </summary>
    Private Function SaveData1() As Boolean
        Dim arrData() As String, bReturn As Boolean
        Dim rs As New DataView, lCurrNr As Integer, lCurrClaNr As Integer, lCurrGrNr As Integer, lCurrSubGrNr As Integer
        Dim rsClass As New DataView, rsGr As New DataView, rsSubGr As New DataView, rsCat As New DataView
        Dim shClassCode As Short, shCategory As Short, shClassType As Short
        Dim shIndex As Short, shRadioBtn As Short, bNewRec As Boolean, sCode As String = String.Empty, sSQL As String, sCurrClaCode As String = String.Empty, sCurrGrCode As String = String.Empty, sCurrSubGrCode As String = String.Empty
        Dim shClass As Short, bCodeReadOnly As Boolean, sClassGroup As String, sDate As String, lCurrNr1 As Integer, shClassType1 As Short, shParentCat As Short
        Dim bFlag As Boolean, shCla As Short, shGr As Short, ShSubGr As Short, rsKin As New DataView, rsCat2 As New DataView, rsCatKind As New DataView
        Dim lData As Integer, lNumber As Integer
        Dim bReturn2, bReturn3, bReturn4, bReturn5, bReturnKind, bReturnCat, bReturnCateg, bReturnGroupSkiFlag, bReturnGroup As Boolean
        Dim CreateutField As quanoNex.CreateutField

        Try

            CreateutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            sCode = Trim(txt0.Text)

            For shIndex = 0 To 2
                If CType(Controls("grp0").Controls("opt" & shIndex), RadioButton).Checked Then
                    shRadioBtn = shIndex + 1
                    Exit For
                End If
            Next shIndex

            ' ValidateLinks has already required a selection in the checked level's box, so its
            ' text carries the Nr after the spaces. Only one grp1 button is checked, so lData is
            ' set once.
            For shIndex = 3 To 5
                If CType(Controls("grp1").Controls("opt" & shIndex), RadioButton).Checked Then
                    shCategory = CType(Controls("grp1").Controls("cbo" & shIndex - 3), ComboBox).SelectedIndex
                    arrData = Split(CType(Controls("grp1").Controls("cbo" & shIndex - 3), ComboBox).Text.ToString, Space(100), , CompareMethod.Text)
                    lData = CInt(arrData(1).ToString)
                End If
            Next shIndex

            ' The parent's Kind decides which codes the entry inherits: nothing from a category,
            ' the parent's code as Class from a class, and the parent's Class plus its code as
            ' Group from a group.
            If lData > 0 Then
                bReturn = FindADORecord(0, 1, rs, "Chart of Accounts", "Nr", CStr(lData), "", False)
                If rs.Count <> 0 Then
                    shClass = F.GVal(Format(CStr(rs(0)("Kind").ToString), "{0}"))

                    'get class, group, curr group nr and code
                    Select Case shClass
                        ' Category keeps the parent row's Category when that is 5; otherwise it
                        ' becomes the category row's own Nr. Example: parent Nr 3 with Category 3
                        ' gives 3; parent Nr 12 with Category 5 gives 5.
                        Case 0        'category
                            lCurrGrNr = F.GVal(Format(CStr(rs(0)("Category").ToString), "{0}"))
                            If lCurrGrNr <> 5 Then lCurrGrNr = lData
                            sCurrClaCode = ""
                            sCurrGrCode = ""
                            sCurrSubGrCode = ""

                        Case 1        'class
                            lCurrGrNr = F.GVal(Format(CStr(rs(0)("Category").ToString), "{0}"))
                            sCurrClaCode = Format(CStr(rs(0)("Code").ToString), "{0}")
                            sCurrGrCode = ""
                            sCurrSubGrCode = ""
                            ' For a class parent, lCurrClaNr holds the category number rather than
                            ' a class Nr; it serves as the root key when the tree is updated
                            ' below.
                            lCurrClaNr = lCurrGrNr

                        Case 2        'group
                            lCurrGrNr = F.GVal(Format(CStr(rs(0)("Category").ToString), "{0}"))
                            sCurrClaCode = Format(CStr(rs(0)("Class").ToString), "{0}")
                            sCurrGrCode = Format(CStr(rs(0)("Code").ToString), "{0}")
                            sCurrSubGrCode = ""
                            ' For a group parent, the class Nr is looked up from the class code
                            ' and becomes the middle key of the tree path.
                            lCurrClaNr = CInt(ReturnNr_ChartOfAccounts(sCurrClaCode, 0))

                    End Select

                    ' lCurrSubGrNr ends up as the category number, which is the root key for
                    ' sub-group paths.
                    lCurrSubGrNr = lCurrGrNr
                End If
            End If

            ' The entry's own code fills the slot for its kind, so a new group keeps its parent's
            ' Class and names itself as Group.
            If shRadioBtn = 1 Then
                sCurrClaCode = sCode
            ElseIf shRadioBtn = 2 Then
                sCurrGrCode = sCode
            ElseIf shRadioBtn = 3 Then
                sCurrSubGrCode = sCode
            End If

            ' Type combines category and debit side: category 1 gives 1 if checked or 2 if not,
            ' category 2 gives 3 or 4, category 3 gives 5 and category 4 gives 6; any other
            ' category leaves Type at 0.
            Select Case lCurrGrNr
                Case 1
                    If chk2.Checked Then
                        shClassType = 1
                    Else
                        shClassType = 2
                    End If
                Case 2
                    If chk2.Checked Then
                        shClassType = 3
                    Else
                        shClassType = 4
                    End If
                Case 3
                    shClassType = 5
                Case 4
                    shClassType = 6
            End Select

            ' The third argument follows one pattern throughout: 0 with numbers, 1 with strings, 2
            ' with dates and 3 with booleans. Empty class, group or sub-group codes are written as
            ' Nothing.
            CreateutField.SetSQLFields("Code", sCode, 1)
            CreateutField.SetSQLFields("Description", Trim(txt1.Text), 1)
            CreateutField.SetSQLFields("VAT Group Flag", chk0.Checked, 3)
            CreateutField.SetSQLFields("Depr Group Flag", chk1.Checked, 3)
            CreateutField.SetSQLFields("Bruttogewinn", chk3.Checked, 3)

            CreateutField.SetSQLFields("Kind", shRadioBtn, 0)
            CreateutField.SetSQLFields("Category", lCurrGrNr, 0)
            If F.Length(sCurrClaCode) > 0 Then
                CreateutField.SetSQLFields("Class", sCurrClaCode, 1)
            Else
                CreateutField.SetSQLFields("Class", Nothing, 1)
            End If
            If F.Length(sCurrGrCode) > 0 Then
                CreateutField.SetSQLFields("Group", sCurrGrCode, 1)
            Else
                CreateutField.SetSQLFields("Group", Nothing, 1)
            End If
            If F.Length(sCurrSubGrCode) > 0 Then
                CreateutField.SetSQLFields("SubGroup", sCurrSubGrCode, 1)
            Else
                CreateutField.SetSQLFields("SubGroup", Nothing, 1)
            End If
            CreateutField.SetSQLFields("Type", shClassType, 0)

            ' An existing row is updated by Nr together with the update date and signer; otherwise
            ' a new row is inserted.
            bReturn = FindADORecord(0, 1, rs, "Chart of Accounts", "Nr", CStr(m_lNr), "", False)
            If rs.Count <> 0 Then 'we are editing

                CreateutField.SetSQLFields("Date Updated", Now.ToShortDateString, 2)
                CreateutField.SetSQLFields("Updated By", globalVarsGL.APP_SIGN, 1)

                arrField = CreateutField.GetSQLFields
                arrWhere = Nothing
                ReDim Preserve arrWhere(0)
                arrWhere(0).Name = "Nr"
                arrWhere(0).Value = " = " & m_lNr
                BLLDF.UpdateData(1, arrField, "Chart of Accounts", arrWhere)

            Else

                ' Without auto-numbering, the new Nr is the largest Nr plus 1, or 1 in an empty
                ' table. Example: highest Nr 57 gives 58.
                If Not bAutoInc Then

                    sSQL = "SELECT [Chart of Accounts].[Nr] FROM [Chart of Accounts] ORDER BY [Chart of Accounts].[Nr] DESC"
                    'open recordset
                    rs = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                    If rs.Count > 0 Then
                        lNumber = CInt(Val(rs(0)(0).ToString) + 1)
                    Else
                        lNumber = 1
                    End If

                    CreateutField.SetSQLFields("Nr", lNumber.ToString, 0)

                End If

                bNewRec = True

                'set unused fields since we can't leave these files null
                'because they are boolean
                CreateutField.SetSQLFields("Locked", False, 3)
                CreateutField.SetSQLFields("Allow FC", False, 3)
                CreateutField.SetSQLFields("CC Needed", False, 3)
                CreateutField.SetSQLFields("CC Fixed", False, 3)
                CreateutField.SetSQLFields("CC Not Allowed", False, 3)
                CreateutField.SetSQLFields("CO Needed", False, 3)
                CreateutField.SetSQLFields("CO Fixed", False, 3)
                CreateutField.SetSQLFields("CO Not Allowed", False, 3)
                CreateutField.SetSQLFields("Skip Flag", False, 3)
                CreateutField.SetSQLFields("Productive", False, 3)
                CreateutField.SetSQLFields("PreCC", False, 3)
                CreateutField.SetSQLFields("Transcient", False, 3)
                CreateutField.SetSQLFields("CalcMethod", False, 3)
                CreateutField.SetSQLFields("Date Entered", Now.ToShortDateString, 2)
                CreateutField.SetSQLFields("Entered By", globalVarsGL.APP_SIGN, 1)

                arrField = CreateutField.GetSQLFields
                BLLDF.AddData(1, arrField, "Chart of Accounts")
            End If

            ' The type cascade runs in its own Try, so a failure there does not stop the tree
            ' update that follows.
            Try
                'update chart of account
                Call SaveGroupType_DebitSide(shClassType, shRadioBtn)
            Catch ex As Exception

            End Try

            ' Node text is the code, ' - ' and the description, the same form as the combo box
            ' display text.
            sClassGroup = Trim(txt0.Text) & " - " & Trim(txt1.Text)

            ' When an entry is edited without a parent change, only the selected node's label is
            ' rewritten, with label editing switched on just for that.
            If Not bNewRec Then 'edit
                If Not bComboBox Then
                    With frmChartOfAcct.sstv
                        .LabelEdit = True
                        .SelectedNode.BeginEdit()
                        .SelectedNode.Text = sClassGroup
                        .LabelEdit = False
                    End With
                Else
                    ' After a parent change, the stored Kind is compared with shKind. If they
                    ' match, the old node is removed and a node keyed by Nr is added under the new
                    ' path. Otherwise the node is removed and inserted again by the stored Kind,
                    ' with image 0.
                    bReturn = FindADORecord(0, 1, rsKin, "Chart of Accounts", "Nr", CStr(m_lNr), "", False)
                    If rsKin.Count <> 0 Then
                        shClassCode = rsKin(0)("Kind")
                    End If
                    If shClassCode = shKind Then

                        Try
                            frmChartOfAcct.sstv.SelectedNode.Remove()
                            frmChartOfAcct.sstv.SelectedNode = Nothing
                        Catch ex As Exception

                        End Try

                        'set parent node b4 expanding
                        If shKind = 1 Then
                            ' Tree keys are Nr strings nested as category, class, group: a class
                            ' sits under its category, a group under category and class, and a
                            ' sub-group under category, class and group, using the numbers
                            ' gathered above.
                            frmChartOfAcct.sstv.SelectedNode = frmChartOfAcct.sstv.Nodes.Item(Format(lData, "")).Nodes.Add(CStr(m_lNr), sClassGroup)
                        ElseIf shKind = 2 Then
                            frmChartOfAcct.sstv.SelectedNode = frmChartOfAcct.sstv.Nodes.Item(Format(lCurrClaNr, "")).Nodes.Item(Format(lData, "")).Nodes.Add(CStr(m_lNr), sClassGroup)
                        ElseIf shKind = 3 Then
                            frmChartOfAcct.sstv.SelectedNode = frmChartOfAcct.sstv.Nodes.Item(Format(lCurrSubGrNr, "")).Nodes.Item(Format(lCurrClaNr, "")).Nodes.Item(Format(lData, "")).Nodes.Add(CStr(m_lNr), sClassGroup)
                        End If

                        Try
                            frmChartOfAcct.sstv.Sorted = True
                        Catch ex As Exception

                        End Try
                    Else
                        frmChartOfAcct.sstv.SelectedNode.Remove()
                        frmChartOfAcct.sstv.SelectedNode = Nothing

                        If shClassCode = 1 Then
                            frmChartOfAcct.sstv.Nodes.Item(Format(lData, "")).Nodes.Insert(Format(m_lNr, ""), Format(m_lNr, ""), sClassGroup).ImageIndex = 0
                            frmChartOfAcct.sstv.SelectedNode = frmChartOfAcct.sstv.Nodes.Item(Format(lData, "")).Nodes.Item(Format(m_lNr, ""))
                        ElseIf shClassCode = 2 Then
                            frmChartOfAcct.sstv.Nodes.Item(Format(lCurrClaNr, "")).Nodes.Item(Format(lData, "")).Nodes.Insert(Format(m_lNr, ""), Format(m_lNr, ""), sClassGroup).ImageIndex = 0
                            frmChartOfAcct.sstv.SelectedNode = frmChartOfAcct.sstv.Nodes.Item(Format(lCurrClaNr, "")).Nodes.Item(Format(lData, "")).Nodes.Item(Format(m_lNr, ""))
                        ElseIf shClassCode = 3 Then
                            frmChartOfAcct.sstv.Nodes.Item(Format(lCurrSubGrNr, "")).Nodes.Item(Format(lCurrClaNr, "")).Nodes.Item(Format(lData, "")).Nodes.Insert(Format(m_lNr, ""), Format(m_lNr, ""), sClassGroup).ImageIndex = 0
                            frmChartOfAcct.sstv.SelectedNode = frmChartOfAcct.sstv.Nodes.Item(Format(lCurrSubGrNr, "")).Nodes.Item(Format(lCurrClaNr, "")).Nodes.Item(Format(lData, "")).Nodes.Item(Format(m_lNr, ""))
                        End If
                    End If
                End If
            Else
                ' For a new entry the selection is cleared first, then the newest Nr is read back;
                ' this relies on the inserted row having the highest Nr.
                frmChartOfAcct.sstv.SelectedNode = Nothing 'set to dont open sub-nodes

                If g_nDatabaseType = 1 Then
                    sSQL = "SELECT TOP 1 Nr FROM [Chart of Accounts] ORDER By Nr desc;"
                Else
                    sSQL = "SELECT TOP 1 Nr FROM [Chart of Accounts] ORDER By Nr desc"
                End If

                rs = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                m_lNr = rs(0)("Nr")
                bReturn = FindADORecord(0, 1, rs, "Chart of Accounts", "Nr", CStr(m_lNr), "", False)
                shKind = rs(0)("Kind")

                If shKind = 1 Then

                    frmChartOfAcct.sstv.Nodes.Item(Format(lData, "")).Nodes.Add(CStr(m_lNr), sClassGroup)
                    frmChartOfAcct.sstv.Focus()

                    frmChartOfAcct.sstv.SelectedNode = frmChartOfAcct.sstv.Nodes.Item(Format(lData, "")).Nodes.Item(CStr(m_lNr))

                ElseIf shKind = 2 Then

                    frmChartOfAcct.sstv.SelectedNode = frmChartOfAcct.sstv.Nodes.Item(Format(lCurrClaNr, "")).Nodes.Item(Format(lData, "")).Nodes.Add(CStr(m_lNr), sClassGroup)

                ElseIf shKind = 3 Then

                    frmChartOfAcct.sstv.SelectedNode = frmChartOfAcct.sstv.Nodes.Item(Format(lCurrSubGrNr, "")).Nodes.Item(Format(lCurrClaNr, "")).Nodes.Item(Format(lData, "")).Nodes.Add(CStr(m_lNr), sClassGroup)

                End If

                ' Sorting is switched on after the add, and shKind is reset so the next entry
                ' starts without a stored kind.
                frmChartOfAcct.sstv.Sorted = True
                shKind = 0

            End If

            SaveData1 = True

        Catch ex As Exception

        End Try

    End Function
#End Region

    ''' <summary>
    ''' Doubles single quotes so a code can sit inside a quoted SQL literal. Example: 10'A becomes
    ''' 10''A.
    ''' </summary>
    Private Function SqlText(ByVal sValue As String) As String
        Return Replace(sValue, "'", "''")
    End Function

    ''' <summary>
    ''' Copies the new Type to the entry's lower rows, writing Type in Chart of Accounts by Nr and
    ''' ChaType in MLG001 where Chanum equals the row's code. For a class it walks the groups and
    ''' sub-groups naming that class, then their accounts (Kind 4). For a group or sub-group it
    ''' walks the groups and sub-groups naming it as Group or Subgroup, then their lower rows. It
    ''' ends by calling UpdateMLG001, UpdateChartCat and CreateMLGTree.
    ''' </summary>
    Private Sub SaveGroupType_DebitSide(ByVal nType As Short, ByVal nKind As Short)
        Dim nRecNo As Integer
        Dim rs As New DataView, rs1 As New DataView
        Dim nIndex As Integer
        Dim sSQL As String = String.Empty
        Dim CreateutField As quanoNex.CreateutField, sChaType As String
        Dim nNr As Integer, bRetVal As Boolean
        Dim sCode As String = String.Empty, sSQLWhere As String = String.Empty
        Dim sChart As String = String.Empty

        Try

            ' The search key is the code in the text box, so the cascade follows the entry's code
            ' rather than its Nr.
            sChart = Trim(txt0.Text)

            'update account type

            If nKind = 1 Then       'class

                'find all groups and subgroups with that class
                sSQL = "SELECT [Chart of Accounts].[Nr], [Chart of Accounts].[Code] FROM [Chart of Accounts] " & _
                        "where ([Chart of Accounts].[Class] = '" & SqlText(sChart) & "') " & _
                        "AND ([Chart of Accounts].[Kind] = 2 OR [Chart of Accounts].[Kind] = 3) " & _
                        " ORDER BY [Chart of Accounts].[Nr] DESC"
                rs = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                If rs.Count > 0 Then

                    For nIndex = 0 To rs.Count - 1
                        ' Each update starts from a new builder that holds only the one field it
                        ' sets.
                        CreateutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        nRecNo = rs(nIndex)("Nr")

                        CreateutField.SetSQLFields("Type", nType, 0)
                        arrField = CreateutField.GetSQLFields
                        arrWhere = Nothing
                        ReDim Preserve arrWhere(0)
                        arrWhere(0).Name = "Nr"
                        arrWhere(0).Value = " = " & nRecNo

                        BLLDF.UpdateData(1, arrField, "Chart of Accounts", arrWhere)

                        CreateutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        sCode = rs(nIndex)("Code").ToString

                        ' ChaType is passed as text, while Type in Chart of Accounts goes as a
                        ' number.
                        CreateutField.SetSQLFields("ChaType", nType, 1)
                        arrField = CreateutField.GetSQLFields
                        arrWhere = Nothing
                        ReDim Preserve arrWhere(0)
                        arrWhere(0).Name = "Chanum"
                        arrWhere(0).Value = "='" & SqlText(sCode) & "'"

                        BLLDF.UpdateData(1, arrField, "MLG001", arrWhere)

                        'find all accounts of that group or subgroup
                        sSQL = "SELECT [Chart of Accounts].[Nr], [Chart of Accounts].[Code] FROM [Chart of Accounts] " & _
                                "where ([Chart of Accounts].[Group] = '" & SqlText(sCode) & "' OR [Chart of Accounts].[Subgroup] = '" & SqlText(sCode) & "') " & _
                                "AND [Chart of Accounts].[Kind] = 4 " & _
                                " ORDER BY [Chart of Accounts].[Nr] DESC"

                        rs1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                        If rs1.Count > 0 Then
                            For nNr = 0 To rs1.Count - 1
                                CreateutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                nRecNo = rs1(nNr)("Nr")

                                CreateutField.SetSQLFields("Type", nType, 0)
                                arrField = CreateutField.GetSQLFields
                                arrWhere = Nothing
                                ReDim Preserve arrWhere(0)
                                arrWhere(0).Name = "Nr"
                                arrWhere(0).Value = " = " & nRecNo

                                BLLDF.UpdateData(1, arrField, "Chart of Accounts", arrWhere)

                                CreateutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                sCode = rs1(nNr)("Code").ToString

                                CreateutField.SetSQLFields("ChaType", nType, 1)
                                arrField = CreateutField.GetSQLFields
                                arrWhere = Nothing
                                ReDim Preserve arrWhere(0)
                                arrWhere(0).Name = "Chanum"
                                arrWhere(0).Value = "='" & SqlText(sCode) & "'"

                                BLLDF.UpdateData(1, arrField, "MLG001", arrWhere)
                            Next
                        End If
                    Next
                End If
            ElseIf nKind = 2 Or nKind = 3 Then      'group or subgroup
                'find all groups and subgroups under that group or subgroup
                sSQL = "SELECT [Chart of Accounts].[Nr], [Chart of Accounts].[Code] FROM [Chart of Accounts] " & _
                        "where ([Chart of Accounts].[Group] = '" & SqlText(sChart) & "' OR [Chart of Accounts].[Subgroup] = '" & SqlText(sChart) & "') " & _
                        "AND ([Chart of Accounts].[Kind] = 2 OR [Chart of Accounts].[Kind] = 3) " & _
                        " ORDER BY [Chart of Accounts].[Nr] DESC"

                rs = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                If rs.Count > 0 Then
                    For nIndex = 0 To rs.Count - 1

                        CreateutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        nRecNo = rs(nIndex)("Nr")

                        CreateutField.SetSQLFields("Type", nType, 0)
                        arrField = CreateutField.GetSQLFields
                        arrWhere = Nothing
                        ReDim Preserve arrWhere(0)
                        arrWhere(0).Name = "Nr"
                        arrWhere(0).Value = " = " & nRecNo

                        BLLDF.UpdateData(1, arrField, "Chart of Accounts", arrWhere)

                        CreateutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                        sCode = rs(nIndex)("Code").ToString

                        CreateutField.SetSQLFields("ChaType", nType, 1)
                        arrField = CreateutField.GetSQLFields
                        arrWhere = Nothing
                        ReDim Preserve arrWhere(0)
                        arrWhere(0).Name = "Chanum"
                        arrWhere(0).Value = "='" & SqlText(sCode) & "'"

                        BLLDF.UpdateData(1, arrField, "MLG001", arrWhere)

                        ' Below a group, the second query takes sub-groups and accounts (Kind 3 or
                        ' 4); below a sub-group it takes only accounts. Example: saving group G
                        ' finds sub-group S whose Group is G, updates S, then updates the Kind 3
                        ' or 4 rows whose Group or Subgroup is S.
                        If nKind = 2 Then   'parent group

                            'find all subgroups and accounts of that group
                            sSQL = "SELECT [Chart of Accounts].[Nr], [Chart of Accounts].[Code] FROM [Chart of Accounts] " & _
                                    "where ([Chart of Accounts].[Group] = '" & SqlText(sCode) & "' OR [Chart of Accounts].[Subgroup] = '" & SqlText(sCode) & "') " & _
                                    "AND ([Chart of Accounts].[Kind] = 3 OR [Chart of Accounts].[Kind] = 4) " & _
                                    " ORDER BY [Chart of Accounts].[Nr] DESC"

                        ElseIf nKind = 3 Then   'parent subgroup

                            'find all accounts with that subgroup
                            sSQL = "SELECT [Chart of Accounts].[Nr], [Chart of Accounts].[Code] FROM [Chart of Accounts] " & _
                                    "where ([Chart of Accounts].[Group] = '" & SqlText(sCode) & "' OR [Chart of Accounts].[Subgroup] = '" & SqlText(sCode) & "') " & _
                                    "AND [Chart of Accounts].[Kind] = 4 " & _
                                    " ORDER BY [Chart of Accounts].[Nr] DESC"
                        End If

                        rs1 = BLLDF.ExecuteDataTable(1, sSQL).DefaultView

                        If rs1.Count > 0 Then
                            For nNr = 0 To rs1.Count - 1

                                CreateutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                nRecNo = rs1(nNr)("Nr")

                                CreateutField.SetSQLFields("Type", nType, 0)
                                arrField = CreateutField.GetSQLFields
                                arrWhere = Nothing
                                ReDim Preserve arrWhere(0)
                                arrWhere(0).Name = "Nr"
                                arrWhere(0).Value = " = " & nRecNo

                                BLLDF.UpdateData(1, arrField, "Chart of Accounts", arrWhere)

                                CreateutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
                                sCode = rs1(nNr)("Code").ToString

                                CreateutField.SetSQLFields("ChaType", nType, 1)
                                arrField = CreateutField.GetSQLFields
                                arrWhere = Nothing
                                ReDim Preserve arrWhere(0)
                                arrWhere(0).Name = "Chanum"
                                arrWhere(0).Value = "='" & SqlText(sCode) & "'"

                                BLLDF.UpdateData(1, arrField, "MLG001", arrWhere)
                            Next
                        End If
                    Next
                End If
            End If

            'update chart of account and account type
            bRetVal = UpdateMLG001()

            'need the code in this section to update the category type
            bRetVal = UpdateChartCat()

            'create code accordingly
            CreateMLGTree()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Copies the Bruttogewinn box to every MLG001 row found by Chagroup, with the entry's code
    ''' passed as '::' plus the code, as ValidateCode also does. Each value is written to Chart of
    ''' Accounts by Code and to MLG001 by Chanum. It runs after SaveData1, so it sees MLG001 as the
    ''' type cascade left it.
    ''' </summary>
    Private Sub SaveBruttogewinn()
        Dim rs As New DataView, nIndex As Integer
        Dim sCode As String, CreateutField As quanoNex.CreateutField, bRetVal As Boolean
        Dim nIndex1 As Short
        Try
            'save alle Bruttogewinn
            bRetVal = FindADORecord(0, 1, rs, "MLG001", "Chagroup", "::" & txt0.Text, "", False)

            If rs.Count > 0 Then
                For nIndex = 0 To rs.Count - 1
                    sCode = Trim(Format(rs.Item(nIndex).Item("Chanum").ToString, "{0}"))

                    CreateutField = New quanoNex.CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

                    If chk3.Checked Then
                        CreateutField.SetSQLFields("Bruttogewinn", True, 3)
                    Else
                        CreateutField.SetSQLFields("Bruttogewinn", False, 3)
                    End If
                    ' The same field list serves both updates; only the where clause changes.
                    arrField = CreateutField.GetSQLFields

                    arrWhere = Nothing
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "Code"
                    arrWhere(0).Value = " = '" & SqlText(sCode) & "'"
                    BLLDF.UpdateData(1, arrField, "Chart of Accounts", arrWhere)

                    arrWhere = Nothing
                    ReDim Preserve arrWhere(0)
                    arrWhere(0).Name = "Chanum"
                    arrWhere(0).Value = " = '" & SqlText(sCode) & "'"
                    BLLDF.UpdateData(1, arrField, "MLG001", arrWhere)

                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
#Region "Validate data"
    ''' <summary>
    ''' Checks run in the order text, code, links. The first failure has already shown its message
    ''' and returns False, and the checks after it are skipped.
    ''' </summary>
    Private Function ValidateData() As Boolean

        Try

            If Not ValidateText() Then Exit Function
            If Not ValidateCode() Then Exit Function
            If Not ValidateLinks() Then Exit Function

            ValidateData = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' The checked parent level must have a selection in its combo box; otherwise message 391 is
    ''' shown and focus moves to that box. This keeps SaveData1 from reading a Nr out of an empty
    ''' combo text.
    ''' </summary>
    Private Function ValidateLinks() As Boolean

        Dim shIndex As Short, sMsg As String

        Try

            For shIndex = 0 To 2
                If CType(Controls("grp1").Controls("opt" & shIndex + 3), RadioButton).Checked Then
                    If CType(Controls("grp1").Controls("cbo" & shIndex), ComboBox).SelectedIndex < 0 Then
                        sMsg = g_Messages.ShowMessage(391)
                        Beep()
                        MsgBox(sMsg, MsgBoxStyle.OkOnly, Text)
                        CType(Controls("grp1").Controls("cbo" & shIndex), ComboBox).Focus()
                        Exit Function
                    End If
                End If
            Next shIndex

            ValidateLinks = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Only the code is required: an empty or blank code shows message 3 and returns False. The
    ''' description, index 1, has no check and may be empty.
    ''' </summary>
    Private Function ValidateText() As Boolean

        Dim bInvalid As Boolean, shIndex As Short, sMsg As String = String.Empty, shErrNo As Short, sData As String

        Try

            For shIndex = 0 To 1
                sData = Trim(Controls("txt" & shIndex).Text)

                Select Case shIndex
                    Case 0
                        bInvalid = F.Length(sData) = 0
                        sMsg = "Please enter a valid code."
                        sMsg = g_Messages.ShowMessage(3)
                        shErrNo = 0
                    Case 1
                End Select

                If bInvalid Then
                    Beep()
                    MsgBox(sMsg, MsgBoxStyle.OkOnly, Text)
                    Exit Function
                End If
            Next shIndex

            ValidateText = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Runs only while the code box is editable, that is for a new entry. A code already used by a
    ''' row with another Nr shows message 421 and stops the save; a match with the entry's own Nr
    ''' passes.
    ''' </summary>
    Private Function ValidateCode() As Boolean

        Dim sData As String, sMsg As String, lNr As Integer
        Dim rs As New DataView, bReturn As Boolean

        Try

            If Not txt0.ReadOnly Then
                sData = Trim(txt0.Text)
                bReturn = FindADORecord(0, 1, rs, "Chart of Accounts", "Code", "::" & sData, "", False)
                If rs.Count <> 0 Then
                    lNr = CInt(rs(0)("Nr"))
                    If lNr <> m_lNr Then
                        sMsg = g_Messages.ShowMessage(421)
                        Beep()
                        MsgBox(sMsg, MsgBoxStyle.OkOnly, Text)
                        Exit Function
                    End If
                End If
            End If

            ValidateCode = True

        Catch ex As Exception

        End Try

    End Function
#End Region

#Region "CheckBox Clicks"
    ''' <summary>
    ''' Any checkbox click enables Save.
    ''' </summary>
    Private Sub chk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chk0.Click, chk1.Click, chk2.Click, chk3.Click

        Try

            cmd1.Enabled = True

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region "Combo Box Changed Events"
    ''' <summary>
    ''' Clicking a combo box checks its paired grp1 button (cbo0 with opt3, cbo1 with opt4, cbo2
    ''' with opt5) and runs opt_Click to set the kind one level below. It then refreshes the
    ''' debit-side box.
    ''' </summary>
    Private Sub cbo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cbo0.Click, cbo1.Click, cbo2.Click

        Dim shIndex As Short

        shIndex = CShort(F.GVal(sender.name))

        Try

            cmd1.Enabled = True
            CType(Controls("grp1").Controls("opt" & shIndex + 3), RadioButton).Checked = True
            Call opt_Click(CType(Controls("grp1").Controls("opt" & shIndex + 3), RadioButton), Nothing)
            Call SetParentFlags()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Backspace or Delete clears the selection; ValidateLinks then reports it if that level's
    ''' button is checked.
    ''' </summary>
    Private Sub cbo_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cbo0.KeyUp, cbo1.KeyUp, cbo2.KeyUp

        Dim shIndex As Short
        shIndex = CShort(F.GVal(sender.name))

        Try

            If (e.KeyCode = Keys.Back) Or (e.KeyCode = Keys.Delete) Then
                CType(Controls("grp1").Controls("cbo" & shIndex), ComboBox).SelectedIndex = -1
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Despite its name, this handles selection changes. It sets bComboBox so SaveData1 moves the
    ''' tree node instead of renaming it, and refreshes chk2; during loading SetParentFlags returns
    ''' at once.
    ''' </summary>
    Private Sub cbo_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbo0.SelectedIndexChanged, cbo1.SelectedIndexChanged, cbo2.SelectedIndexChanged

        Dim shIndex As Short

        shIndex = CShort(F.GVal(sender.name))
        Try

            cmd1.Enabled = True
            SetParentFlags()
            bComboBox = True

        Catch ex As Exception

        End Try

    End Sub
#End Region


End Class
