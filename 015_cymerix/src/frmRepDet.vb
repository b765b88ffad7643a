Imports combit.ListLabel17
Imports System.IO

Public Class frmRepDet

    ''' <summary>
    ''' The caller sets these fields before showing the form. nMode 1 fills the type list and
    ''' rejects duplicate names, and nOption 0 inserts a new row instead of updating the one at
    ''' lKey.
    ''' </summary>
    Public nMode As Integer
    Public nOption As Integer
    Public lKey As Long
    Public nWhatRpt As Integer
    Public nRow As Integer
    Public nMod As Integer

    Dim arrChk As System.Windows.Forms.Control()

    ''' <summary>
    ''' This order fixes the numbers 1 to 11 that cbo2 stores and that BrowseLLFile and SaveData1
    ''' map to project types and report numbers. Reordering these lines changes what is saved.
    ''' </summary>
    Private Sub LoadChkbox()

        Dim nIndex As Integer

        Try
            Erase arrChk

            nIndex += 0
            ReDim Preserve arrChk(nIndex)
            arrChk(nIndex) = frmReportList.chk2

            nIndex += 1
            ReDim Preserve arrChk(nIndex)
            arrChk(nIndex) = frmReportList.chk3

            nIndex += 1
            ReDim Preserve arrChk(nIndex)
            arrChk(nIndex) = frmReportList.chk5

            nIndex += 1
            ReDim Preserve arrChk(nIndex)
            arrChk(nIndex) = frmReportList.chk6

            nIndex += 1
            ReDim Preserve arrChk(nIndex)
            arrChk(nIndex) = frmReportList.chk8

            nIndex += 1
            ReDim Preserve arrChk(nIndex)
            arrChk(nIndex) = frmReportList.chk9

            nIndex += 1
            ReDim Preserve arrChk(nIndex)
            arrChk(nIndex) = frmReportList.chk10

            nIndex += 1
            ReDim Preserve arrChk(nIndex)
            arrChk(nIndex) = frmReportList.chk11

            nIndex += 1
            ReDim Preserve arrChk(nIndex)
            arrChk(nIndex) = frmReportList.chk12

            nIndex += 1
            ReDim Preserve arrChk(nIndex)
            arrChk(nIndex) = frmReportList.chk13

            nIndex += 1
            ReDim Preserve arrChk(nIndex)
            arrChk(nIndex) = frmReportList.chk15

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmd0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click

        Try

            Me.Cursor = Cursors.WaitCursor
            Me.Close()
            Me.Cursor = Cursors.Default

        Catch ex As Exception

        End Try

    End Sub

    Public Sub LoadComboBox()

        Dim sName As String = String.Empty
        Dim sIndex As String = String.Empty
        Dim nLBound As Integer

        Try

            cbo1.Items.Clear()

            LoadChkbox()

            ' Only checkboxes that are enabled on frmReportList become choices. The number stored
            ' is the position in arrChk, so chk5 always gives "3" even when chk2 is disabled and
            ' skipped.
            For nLBound = 0 To UBound(arrChk)
                If arrChk(nLBound).Enabled Then
                    sName = arrChk(nLBound).Text
                    sName = sName.Replace("&", "")

                    sIndex = (nLBound + 1).ToString
                    cbo1.Items.Add(sName)
                    cbo2.Items.Add(sIndex)
                End If
            Next

            ' With no enabled checkbox the list is empty and this assignment throws. The Catch
            ' then ends the method before arrChk is erased.
            cbo1.SelectedIndex = 0

            Erase arrChk

        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmRepDet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            modSFunctions.ShowLabels(Me)

            If nMode = 1 Then

                If cbo1.Enabled And cbo1.Items.Count = 0 Then LoadComboBox()
                cmd3.Visible = True
                cmd4.Visible = True
                txt2.Text = "1"

            End If

            ' This must follow the mode check, because in insert mode it hides the Edit and
            ' Default buttons that mode 1 has just shown.
            If nOption = 0 Then

                cmd3.Visible = False
                cmd4.Visible = False

            End If

            ' This runs last because setting txt2 to "1" raises txt0_TextChanged, which would
            ' otherwise leave Save enabled when the form opens.
            cmd1.Enabled = False

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ClearData(ByVal _ctl As Object)
        Try
            For Each cn As Object In _ctl.Controls
                If cn.HasChildren Then ClearData(cn)
                Dim _ctl_check As String = ""
                ' Controls are matched by the first three letters of their name. Containers such
                ' as grp are cleared recursively first.
                Select Case cn.Name.Substring(0, 3)
                    Case "txt", "com"
                        cn.Text = ""
                    Case "num"
                        cn.Text = 0
                    Case "dat"
                        cn.Text = ""
                    Case "DMF", "OPF"
                        cn.Text = ""
                    Case "chk"
                        cn.checked = False
                End Select
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd2.Click

        Me.Cursor = Cursors.WaitCursor

        BrowseLLFile()

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub BrowseLLFile()

        Dim sNewPath As String = String.Empty
        Dim sNewFile As String = String.Empty
        Dim sNewDir As String = String.Empty
        Dim sTemp As String = String.Empty
        Dim nIndex As Integer

        Try

            g_ListLabel = New ListLabel

            g_ListLabel.Core.LlSetOptionString(LlOptionString.LL_OPTSTR_LANGUAGE_FILE_DRIVER, "oCwjOw")

            g_ListLabel.Core.LlSetOption(LlOption.LL_OPTION_DESIGNERMODE, 1)
            g_ListLabel.Core.LlSetOption(LlOption.LL_OPTION_DESIGNERCONFIRMONCLOSE, 1)
            g_ListLabel.Core.LlSetOption(LlOption.LL_OPTION_MAXIMIZEDWINDOW, 1)
            g_ListLabel.Core.LlSetOption(LlOption.LL_OPTION_FULLDESIGNERFUNCTIONALITY, 1)
            g_ListLabel.Core.LlSetOption(LlOption.LL_OPTION_SUPPRESSEMPTYPAGES, 1)
            g_ListLabel.Core.LlSetOption(LlOption.LL_OPTION_FIXOBJECTNAMES, 1)
            g_ListLabel.Core.LlSetOption(LlOption.LL_OPTION_NODEVMODE_COPIES, 1)
            g_ListLabel.Core.LlSetOption(LlOption.LL_OPTION_MULTIPLE_ROWS_HORZ, 1)

            ' In mode 1 the type comes from the combo; otherwise it comes from nWhatRpt as set by
            ' the caller.
            If nMode = 1 Then
                nIndex = cbo1.SelectedIndex
                cbo2.SelectedIndex = nIndex
                sTemp = cbo2.Text
            Else
                nIndex = nWhatRpt
                sTemp = nWhatRpt.ToString
            End If

            ' The type number chooses the List & Label project kind: list, label or card. For any
            ' other value no dialog opens, sNewPath stays empty and nothing below changes.
            If sTemp = "1" Or sTemp = "3" Or sTemp = "5" Or _
            sTemp = "6" Or sTemp = "7" Or sTemp = "8" Or _
            sTemp = "9" Or sTemp = "10" Then
                g_ListLabel.Core.LlSelectFileDlgTitleEx(Handle, _
                cbo1.Text, LlProject.LL_PROJECT_LIST, sNewPath)
            ElseIf sTemp = "2" Or sTemp = "11" Then
                g_ListLabel.Core.LlSelectFileDlgTitleEx(Handle, _
                cbo1.Text, LlProject.LL_PROJECT_LABEL, sNewPath)
            ElseIf sTemp = "4" Then
                g_ListLabel.Core.LlSelectFileDlgTitleEx(Handle, _
                cbo1.Text, LlProject.LL_PROJECT_CARD, sNewPath)
            End If

            ' An empty path here means the dialog was cancelled. The labels and the Save button
            ' are left as they were.
            If Len(sNewPath) <> 0 Then

                sNewFile = Trim$(sNewPath)
                sNewDir = IO.Path.GetDirectoryName(sNewFile)
                sNewPath = IO.Path.GetFileName(sNewFile)

                ' The trailing backslash lets the directory be joined directly to the file name.
                ' It also makes the comparison with globalvars.sLLPath match.
                If Strings.Right(Trim$(sNewDir), 1) <> "\" Then
                    sNewDir = Trim(sNewDir) & "\"
                End If

                ' TEST IF IT EQUALS THE ACTUAL PATH DEFINED ON LOGIN
                If sNewDir = globalvars.sLLPath Then sNewDir = ""

                ' An empty path means the default report folder. SaveData1 stores
                ' globalvars.sLLPath for it, and EditReportfile prefixes it again.
                lblName0.Text = Trim(sNewDir)
                lblName1.Text = Trim(sNewPath)

                cmd1.Enabled = True

            End If

            g_ListLabel = Nothing

        Catch ex As Exception

        End Try


    End Sub

    Private Sub SaveData()

        Try

            If ValidateText() Then SaveData1()

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click

        Dim sName As String = String.Empty

        Try

            SaveData()

        Catch ex As Exception

        End Try

    End Sub

    Private Function ValidateText() As Boolean

        Dim bFound As Boolean
        Dim bValid As Boolean
        Dim lAllEvent As DataView
        Dim sSearch As String

        Dim sVal As String = String.Empty
        Dim sMsg As String = String.Empty

        Try

            sVal = F.CheckForQuote(Trim(Me.txt0.Text))
            If sVal = "" Then
                Beep()
                MsgBox(g_Messages.ShowMessage(270), MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                txt0.Focus()
                Exit Try
            End If

            sSearch = "SELECT * "
            sSearch = sSearch & "FROM [Report Names] "
            sSearch = sSearch & "WHERE (([Report Names].[Name] = '" & _
            sVal & "')) "
            sSearch = sSearch & "AND (([Report Names].[Module] = " & _
            nMod & ")) "

            lAllEvent = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSearch).DefaultView
            ' A matching name blocks the save only in mode 1. In other modes an existing row with
            ' this name is accepted, so an edited entry can keep its own name.
            If lAllEvent.Count > 0 Then
                If nMode = 1 Then
                    bFound = True
                Else
                End If
            End If

            If bFound Then
                Beep()
                MsgBox(g_Messages.ShowMessage(413), MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                txt0.Focus()
                Exit Try
            End If

            sVal = Trim$(lblName0.Text) & Trim$(lblName1.Text)

            ' No file was chosen. The browse dialog reopens, but the function still returns False,
            ' so Save has to be pressed again after picking a file.
            If Trim$(sVal) = "" Then
                Beep()
                MsgBox(g_Messages.ShowMessage(411), MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                BrowseLLFile()
                Exit Try
            End If

            bValid = True

        Catch ex As Exception

        End Try

        ' This stays False on every early exit and on any exception, so SaveData1 runs only when
        ' all three checks passed.
        Return bValid

    End Function

    Private Sub SaveData1()

        Dim lAllEvent As DataView
        Dim nBound As Integer
        Dim nIndex As Integer
        Dim nLBound As Integer

        Dim sAddSQLString As String = String.Empty
        Dim sSearch As String = String.Empty
        Dim sWhat As String
        Dim sTmp As String = String.Empty

        Dim sValue As String
        Dim oClass As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

        Try

            nIndex = cbo1.SelectedIndex
            ' The hidden cbo2 is kept on the same index as cbo1. Both are filled in one loop in
            ' LoadComboBox, so its text is the checkbox number behind the chosen type.
            cbo2.SelectedIndex = nIndex
            sValue = cbo2.Text

            ' cbo2 holds each choice's 1-based position in arrChk, not its position in cbo1.
            ' Values 3 to 12 go to table "Report Names 1" under module 12, with the report number
            ' remapped. For example "7" stays 7, "11" becomes 12 and "12" becomes 11.
            If (sValue = "3") Or (sValue = "4") Or (sValue = "5") Or (sValue = "6") Or (sValue = "7") Or (sValue = "8") _
            Or (sValue = "9") Or (sValue = "10") Or (sValue = "11") Or (sValue = "12") Then

                sWhat = "Report Names 1"

                nMod = 12

                Select Case sValue
                    Case "3" : nIndex = 1
                    Case "4" : nIndex = 2
                    Case "5" : nIndex = 3
                    Case "6" : nIndex = 4
                    Case "7" : nIndex = 7
                    Case "8" : nIndex = 8
                    Case "9" : nIndex = 9
                    Case "10" : nIndex = 10
                    Case "11" : nIndex = 12
                    Case "12" : nIndex = 11
                End Select

            ElseIf (sValue = "1") Or (sValue = "2") Then

                sWhat = "Report Names"

                ' Values 1 and 2 go to "Report Names", and each carries its own module: "1" is
                ' saved as report 3 of module 5, and "2" as report 1 of module 7.
                Select Case sValue
                    Case "1" : nIndex = 3 : nMod = 5
                    Case "2" : nIndex = 1 : nMod = 7
                End Select

            End If

            oClass = New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)

            oClass.SetSQLFields("Module", CStr(nMod), eFType.NumberFieldType)
            oClass.SetSQLFields("Report", CStr(nIndex), eFType.NumberFieldType)
            oClass.SetSQLFields("Name", Trim(txt0.Text), eFType.CharFieldType)
            If lblName0.Text <> "" Then
                oClass.SetSQLFields("Path", Trim(lblName0.Text), eFType.CharFieldType)
            Else
                oClass.SetSQLFields("Path", globalvars.sLLPath, eFType.CharFieldType)
            End If
            oClass.SetSQLFields("Filename", Trim(lblName1.Text), eFType.CharFieldType)
            oClass.SetSQLFields("Remarks", Trim(txt1.Text), eFType.CharFieldType)
            oClass.SetSQLFields("Copies", CStr(CInt(F.GVal(txt2.Text))), eFType.NumberFieldType)
            oClass.SetSQLFields("Date Entered", CStr(Now), eFType.DateFieldType)
            oClass.SetSQLFields("Entered By", globalvars.FAPP_SIGN, eFType.CharFieldType)
            If nOption = 0 Then
                ' New rows get NULLDATE1 and a blank Updated By. Date Entered is set to the
                ' current time on updates as well as on inserts.
                oClass.SetSQLFields("Date Updated", CStr(globalvars.NULLDATE1), eFType.DateFieldType)
                oClass.SetSQLFields("Updated By", "", eFType.CharFieldType)
            Else
                oClass.SetSQLFields("Date Updated", CStr(Now), eFType.DateFieldType)
                oClass.SetSQLFields("Updated By", globalvars.FAPP_SIGN, eFType.CharFieldType)
            End If
            oClass.SetSQLFields("UseSelectedPrinter", CStr(chk0.Checked), eFType.BooleanFieldType)

            ' With nOption 0 the dialog inserts a row and stays open, cleared for the next entry.
            ' Otherwise it updates the row matching Module, Report and Key, inserts if none
            ' matches, and then closes.
            If nOption = 0 Then

                arrField = Nothing
                arrField = oClass.GetSQLFields

                nBound = nIndex

                BLLDF.AddData(DatabaseFunctionBL.DB_COMPANY, _
                              arrField, sWhat)

                ShowRecord(nBound, Trim(txt0.Text), sWhat, nMod)

                ' ClearData matches controls only by the txt, com, num, dat, DMF, OPF and chk
                ' prefixes. Labels and cbo combos keep their values, which is why lblName1 is
                ' cleared by hand.
                ClearData(Me)
                txt2.Text = "1"
                lblName1.Text = ""
                ' This must come after the assignments above. Setting txt2 and lblName1, and the
                ' blanking done by ClearData, raise txt0_TextChanged, which enables Save again.
                cmd1.Enabled = False

            Else

                nBound = nIndex

                sSearch = "SELECT * "
                sSearch = sSearch & "FROM [" & sWhat & "] "
                sSearch = sSearch & "WHERE (([" & sWhat & "].[Module] = " & nMod & ")) "
                sSearch = sSearch & "AND (([" & sWhat & "].[Report] = " & nBound & ")) "
                sSearch = sSearch & "AND (([" & sWhat & "].[Key] = " & lKey & ")) "

                lAllEvent = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSearch).DefaultView
                If lAllEvent.Count > 0 Then

                    lAllEvent = Nothing
                    arrWhere = Nothing
                    nLBound = 0
                    ReDim Preserve arrWhere(nLBound)
                    arrWhere(nLBound).Name = "Module"
                    arrWhere(nLBound).Value = " = " & nMod
                    nLBound = nLBound + 1

                    ReDim Preserve arrWhere(nLBound)
                    arrWhere(nLBound).Name = "Report"
                    arrWhere(nLBound).Value = " = " & nBound
                    nLBound = nLBound + 1

                    ReDim Preserve arrWhere(nLBound)
                    arrWhere(nLBound).Name = "Key"
                    arrWhere(nLBound).Value = " = " & lKey

                    arrField = Nothing
                    arrField = oClass.GetSQLFields

                    BLLDF.UpdateData(DatabaseFunctionBL.DB_COMPANY, arrField, sWhat, arrWhere)

                    ' The existing grid row is updated in place with the same column layout
                    ' ShowRecord uses. Column 4, the default mark, is left untouched.
                    frmReportList.grd2.Rows(nRow).Cells(0).Value = Trim(cbo1.Text)
                    frmReportList.grd2.Rows(nRow).Cells(1).Value = Trim(txt0.Text)
                    frmReportList.grd2.Rows(nRow).Cells(2).Value = Trim(txt1.Text)
                    frmReportList.grd2.Rows(nRow).Cells(3).Value = Trim(lblName1.Text)
                    frmReportList.grd2.Rows(nRow).Cells(5).Value = nBound.ToString
                    frmReportList.grd2.Rows(nRow).Cells(6).Value = lKey.ToString
                    frmReportList.grd2.Rows(nRow).Cells(7).Value = nMod.ToString

                Else

                    If BLLDF.AddDataWithValidation(DatabaseFunctionBL.DB_COMPANY, _
                                                    arrField, sWhat, sSearch) Then

                        ShowRecord(nBound, Trim(txt0.Text), sWhat, nMod)

                        ClearData(Me)
                        txt2.Text = "1"
                        lblName1.Text = ""

                    End If

                End If

                Me.Close()

            End If

            arrField = Nothing
            arrWhere = Nothing

        Catch ex As Exception

        End Try

    End Sub

    Private Sub ShowRecord(ByVal nRpt As Integer, ByVal sName As String, _
    ByVal sWhat As String, ByVal nModNr As Integer)

        Dim lData As DataView
        Dim nRow As Integer

        Dim sFinal As String = String.Empty
        Dim sKey As String = String.Empty

        Try


            sFinal = "SELECT * "
            sFinal = sFinal & "FROM [" & sWhat & "] "
            sFinal = sFinal & "WHERE (([" & sWhat & "].[Module] = " & nModNr & ")) "
            sFinal = sFinal & "AND (([" & sWhat & "].[Report] = " & nRpt & ")) "
            sFinal = sFinal & "AND (([" & sWhat & "].[Name] = '" & F.CheckForQuote(sName) & "')) "

            lData = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sFinal).DefaultView

            ' The new row's Key is read back by module, report and name to fill grid column 6. If
            ' no row is found, the cell stays empty.
            If lData.Count > 0 Then sKey = lData.Item(0).Item("Key").ToString

            frmReportList.grd2.Rows.Add()
            nRow = frmReportList.grd2.Rows.Count - 1
            frmReportList.grd2.Rows(nRow).Cells(0).Value = Trim(cbo1.Text)
            frmReportList.grd2.Rows(nRow).Cells(1).Value = Trim(txt0.Text)
            frmReportList.grd2.Rows(nRow).Cells(2).Value = Trim(txt1.Text)
            frmReportList.grd2.Rows(nRow).Cells(3).Value = Trim(lblName1.Text)
            frmReportList.grd2.Rows(nRow).Cells(5).Value = CStr(nRpt)
            frmReportList.grd2.Rows(nRow).Cells(6).Value = Trim(sKey)
            frmReportList.grd2.Rows(nRow).Cells(7).Value = nModNr


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' One handler serves all editable fields. Any change enables Save unless globalvars.bLoading
    ''' is set, and in mode 1 it also brings back Edit Report.
    ''' </summary>
    Private Sub txt0_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.TextChanged, txt2.TextChanged, _
    lblName1.TextChanged, txt1.TextChanged, chk0.CheckedChanged

        Try

            If globalvars.bLoading Then Exit Try

            cmd1.Enabled = True
            Me.AcceptButton = cmd1

            If nMode = 1 Then
                If Not cmd3.Visible Then cmd3.Visible = True
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub SetDefault()

        Dim sSQL As String = String.Empty

        Try

            ' The order matters. All rows for this module and report are cleared first, then only
            ' the row with lKey is set, leaving a single default.
            If nMod = 12 Then

                sSQL = "UPDATE [Report Names 1] SET [Report Names 1].[Default]=0 "
                sSQL = sSQL & "WHERE (([Report Names 1].[Module] = " & nMod & ")) "
                sSQL = sSQL & "AND (([Report Names 1].[Report] = " & nWhatRpt & ")) "

                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                sSQL = "UPDATE [Report Names 1] SET [Report Names 1].[Default]=1 "
                sSQL = sSQL & "WHERE (([Report Names 1].[Module] = " & nMod & ")) "
                sSQL = sSQL & "AND (([Report Names 1].[Report] = " & nWhatRpt & ")) "
                sSQL = sSQL & "AND (([Report Names 1].[Key] = " & lKey & ")) "

                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

            Else

                sSQL = "UPDATE [Report Names] SET [Report Names].[Default]=0 "
                sSQL = sSQL & "WHERE (([Report Names].[Module] = " & nMod & ")) "
                sSQL = sSQL & "AND (([Report Names].[Report] = " & nWhatRpt & ")) "

                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

                sSQL = "UPDATE [Report Names] SET [Report Names].[Default]=1 "
                sSQL = sSQL & "WHERE (([Report Names].[Module] = " & nMod & ")) "
                sSQL = sSQL & "AND (([Report Names].[Report] = " & nWhatRpt & ")) "
                sSQL = sSQL & "AND (([Report Names].[Key] = " & lKey & ")) "

                BLLDF.ExecuteSQL(DatabaseFunctionBL.DB_COMPANY, sSQL)

            End If

            lbl6.Visible = True

            ' The default flag is mirrored in column 4 of the list row at nRow.
            frmReportList.grd2.Rows(nRow).Cells(4).Value = "x"
            cmd4.Enabled = False

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmd4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd4.Click

        Try

            Me.Cursor = Cursors.WaitCursor
            ' A visible lbl6 marks the entry as already default. SetDefault shows it and disables
            ' cmd4, so this runs at most once per dialog.
            If Not lbl6.Visible Then SetDefault()
            Me.Cursor = Cursors.Default

        Catch ex As Exception

        End Try

    End Sub

    Private Sub EditReportfile(ByVal nTemp As Integer)

        Dim sSelection As String = String.Empty
        Dim sFullPath As String = String.Empty

        Try

            ' Only types 3 and 1 pass a selection text. All others, including 16 and 17, pass it
            ' empty.
            If nWhatRpt = 16 Then

            ElseIf nWhatRpt = 17 Then

            ElseIf nWhatRpt = 3 Then

                sSelection = frmReportList.chk2.Text
                sSelection = sSelection.Replace("&", "")

            ElseIf nWhatRpt = 1 Then

                sSelection = frmReportList.chk3.Text
                sSelection = sSelection.Replace("&", "")

            End If

            ' An empty path falls back to globalvars.sLLPath. This join relies on the trailing
            ' backslash that BrowseLLFile gives the directory.
            sFullPath = Trim(lblName0.Text)
            If sFullPath = "" Then sFullPath = globalvars.sLLPath
            sFullPath = sFullPath & Trim(lblName1.Text)

            EditCentral(nWhatRpt, sFullPath, sSelection, Me, True, nTemp)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmd3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd3.Click

        Try

            g_ListLabel = New ListLabel

            g_ListLabel.Core.LlSetOptionString(LlOptionString.LL_OPTSTR_LANGUAGE_FILE_DRIVER, "oCwjOw")
            g_ListLabel.Core.LlSetOption(LlOption.LL_OPTION_DESIGNERMODE, 18)

            EditReportfile(nMod)

            g_ListLabel = Nothing

        Catch ex As Exception

        End Try

    End Sub

End Class
