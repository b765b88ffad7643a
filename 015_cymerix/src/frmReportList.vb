' Lists the report definitions stored in the [Report Names] and [Report Names 1] tables in the
' grid grd2, and lets the user add, edit, delete and annotate them. Load creates the shared
' g_ListLabel object, localizes captions from the language file and builds grd2's eight columns
' from arrGrdCol. Check boxes pick which report numbers are wanted; ShowObjNetRpt and LoadSalRep
' turn their states into SELECT text and add the matching rows. Edit, delete, remarks and file
' actions find the selected row again through its Report, Key and Module cells (indices 5, 6 and
' 7), and Module 12 is routed to [Report Names 1]. The bInitGrid flag keeps widths set by code
' from being saved as user widths.
#Region "Imports"
Imports System.Windows.Forms.DockStyle

Imports System.IO
Imports System.Diagnostics.FileVersionInfo

#End Region

Partial Public Class frmReportList


    ''' <summary>
    ''' Set to True while LoadGrid or RestoreGridWidth change columns, so grd2_ColumnWidthChanged
    ''' skips SaveGridWidth for widths the code sets itself rather than the user.
    ''' </summary>
    Private bInitGrid As Boolean

#Region "Methods"

#Region "Form Control (Load, Unload, Disposed)"
    Private Sub frmReportList_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs on every close, including the one started by cmd0, and drops the global reference
    ''' created in Load; the object is not disposed here.
    ''' </summary>
    Private Sub frmReportList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        g_ListLabel = Nothing
    End Sub

    ''' <summary>
    ''' The order matters: the reporting object is created first, captions are localized, and grd2's
    ''' columns are built before anything adds rows. Any exception ends the remaining steps
    ''' silently.
    ''' </summary>
    Private Sub frmReportList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' instantiate list labels
            g_ListLabel = New combit.ListLabel17.ListLabel

            ' Both options are set right after construction, before any other code uses
            ' g_ListLabel; the integer codes are cast to the library's option enums.
            g_ListLabel.Core.LlSetOptionString(CType(44, combit.ListLabel17.LlOptionString), "<LICENSING_INFO>")
            g_ListLabel.Core.LlSetOption(CType(18, combit.ListLabel17.LlOption), 18)


            ' ShowLabels handles the form's controls and ShowMenuLabels handles the menu strip,
            ' since menu items are not in the form's Controls collection.
            ShowLabels(Me)
            ShowMenuLabels()
            LoadGrid()

            ' The edit, delete and report-file items follow whether grd2 holds rows;
            ' grd2_RowsAdded and grd2_RowsRemoved keep them in step afterwards.
            mnu0_1.Enabled = (grd2.Rows.Count <> 0)
            mnu0_2.Enabled = (grd2.Rows.Count <> 0)

            mnu1_1.Enabled = (grd2.Rows.Count <> 0)

            ' When this changes chk18's state it raises chkGL_CheckedChanged, which checks chk3
            ' and calls cmd1_Click, and that produces the first listing.
            chk18.Checked = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Four passes cover the top-level items and the drop-downs of mnu0, mnu1 and mnu2. Each item
    ''' whose name starts with "mnu" gets the caption stored under the form name and item name in
    ''' the language file. An empty result keeps the designer text. A name shorter than three
    ''' characters makes Substring throw, and the catch then ends the whole method, leaving the
    ''' remaining items untranslated.
    ''' </summary>
    Private Sub ShowMenuLabels()
        Try

            Dim ix As Integer
            ' Declared as Object so that .name and .Text are resolved late and the same code
            ' serves every menu item type.
            Dim obj As Object
            Dim strText As String

            For ix = 0 To mnu.Items.Count - 1
                If mnu.Items(ix).Name.Substring(0, 3) = "mnu" Then
                    obj = mnu.Items(ix)
                    strText = profile.ReadProfileString(Me.Name, obj.name, globalvars.g_sFrmLngFile)

                    If strText = "" Then
                        strText = obj.Text
                    End If

                    obj.Text = strText
                End If
            Next ix

            For ix = 0 To mnu0.DropDownItems.Count - 1
                If mnu0.DropDownItems(ix).Name.Substring(0, 3) = "mnu" Then
                    obj = mnu0.DropDownItems(ix)
                    strText = profile.ReadProfileString(Me.Name, obj.name, globalvars.g_sFrmLngFile)

                    If strText = "" Then
                        strText = obj.Text
                    End If

                    obj.Text = strText
                End If
            Next ix

            For ix = 0 To mnu1.DropDownItems.Count - 1
                If mnu1.DropDownItems(ix).Name.Substring(0, 3) = "mnu" Then
                    obj = mnu1.DropDownItems(ix)
                    strText = profile.ReadProfileString(Me.Name, obj.name, globalvars.g_sFrmLngFile)

                    If strText = "" Then
                        strText = obj.Text 'kunin ung default sa
                    End If

                    obj.Text = strText
                End If
            Next ix

            For ix = 0 To mnu2.DropDownItems.Count - 1
                If mnu2.DropDownItems(ix).Name.Substring(0, 3) = "mnu" Then
                    obj = mnu2.DropDownItems(ix)
                    strText = profile.ReadProfileString(Me.Name, obj.name, globalvars.g_sFrmLngFile)

                    If strText = "" Then
                        strText = obj.Text
                    End If

                    obj.Text = strText
                End If
            Next ix

        Catch ex As Exception

        End Try
    End Sub


#End Region

#Region "Command Buttons"
    ''' <summary>
    ''' Close raises FormClosed, which clears g_ListLabel, before the cursor is set back.
    ''' </summary>
    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click

        Me.Cursor = Cursors.WaitCursor

        Me.Close()

        Me.Cursor = Cursors.Default

    End Sub
#End Region

#Region "Grid functions"
    ''' <summary>
    ''' Rebuilds the shared arrGrdCol list with eight entries: Type, Name, Remarks, Filename,
    ''' Default, Report, Key, Module. Their positions must match the cell order of the rows that
    ''' ShowObjNetRpt and LoadSalRep add, and the indices 5 to 7 that the edit and delete code read.
    ''' ColumnDatafield and ColumnFormat are not assigned, so LoadGrid gets whatever those members
    ''' hold by default.
    ''' </summary>
    Private Sub LoadGridNames()

        Try
            ' arrGrdCol is not declared in this form. Clearing it first stops ReDim Preserve from
            ' keeping element 0 from a previous column list, together with its unassigned members.
            arrGrdCol = Nothing
            Dim ix As Integer = 0

            ReDim Preserve arrGrdCol(ix)
            arrGrdCol(ix).ColumnName = "Type"
            arrGrdCol(ix).ColumnWidth = 200
            arrGrdCol(ix).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            ix = ix + 1
            ReDim Preserve arrGrdCol(ix)
            arrGrdCol(ix).ColumnName = "Name"
            arrGrdCol(ix).ColumnWidth = 200
            arrGrdCol(ix).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft

            ix = ix + 1
            ReDim Preserve arrGrdCol(ix)
            arrGrdCol(ix).ColumnName = "Remarks"
            arrGrdCol(ix).ColumnWidth = 250
            arrGrdCol(ix).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft


            ix = ix + 1
            ReDim Preserve arrGrdCol(ix)
            arrGrdCol(ix).ColumnName = "Filename"
            arrGrdCol(ix).ColumnWidth = 200
            arrGrdCol(ix).ColumnAlignment = DataGridViewContentAlignment.MiddleLeft


            ix = ix + 1
            ReDim Preserve arrGrdCol(ix)
            arrGrdCol(ix).ColumnName = "Default"
            arrGrdCol(ix).ColumnWidth = 150
            arrGrdCol(ix).ColumnAlignment = DataGridViewContentAlignment.MiddleCenter

            ix = ix + 1
            ReDim Preserve arrGrdCol(ix)
            arrGrdCol(ix).ColumnName = "Report"
            arrGrdCol(ix).ColumnWidth = 100
            arrGrdCol(ix).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

            ix = ix + 1
            ReDim Preserve arrGrdCol(ix)
            arrGrdCol(ix).ColumnName = "Key"
            arrGrdCol(ix).ColumnWidth = 100
            arrGrdCol(ix).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

            ix = ix + 1
            ReDim Preserve arrGrdCol(ix)
            arrGrdCol(ix).ColumnName = "Module"
            ' The width of 0 is raised to the column's MinimumWidth by LoadGrid and
            ' RestoreGridWidth.
            arrGrdCol(ix).ColumnWidth = 0
            arrGrdCol(ix).ColumnAlignment = DataGridViewContentAlignment.MiddleRight

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Creates one text column for each arrGrdCol entry, in order, and hides the first one. Column
    ''' headers come from the language file, and the arrGrdCol names are the fallback.
    ''' </summary>
    Private Sub LoadGrid()
        Dim colTextBox As DataGridViewTextBoxColumn
        Dim strCaption As String = ""
        Dim ix As Integer
        Dim iCols As Integer
        Dim iMaxCols As Short

        colTextBox = Nothing

        Try

            ' Adding columns and assigning widths raise ColumnWidthChanged, so the flag must be
            ' set before LoadGridNames and the loop.
            bInitGrid = True     '--initialize
            LoadGridNames()
            ' With the eight entries from LoadGridNames, UBound is 7 and iCols is 8.
            iCols = UBound(arrGrdCol) + 1
            iMaxCols = UBound(arrGrdCol)

            If iCols = 0 Then
                iCols = 0 '--set to zero
            End If

            grd2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            For ix = 0 To iCols - 1
                colTextBox = New DataGridViewTextBoxColumn
                With colTextBox
                    'get column caption from the language file
                    strCaption = profile.ReadProfileString(Me.Name, "grd2_col" & ix, globalvars.g_sFrmLngFile)

                    If strCaption = "" Then strCaption = arrGrdCol(ix).ColumnName

                    .Name = arrGrdCol(ix).ColumnDatafield
                    .HeaderText = strCaption

                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .DefaultCellStyle.Format = arrGrdCol(ix).ColumnFormat
                    .DefaultCellStyle.Alignment = arrGrdCol(ix).ColumnAlignment
                    ' Mono refuses a width under MinimumWidth (the hidden Module column has 0) where
                    ' .NET sets the minimum.
                    .Width = Math.Max(arrGrdCol(ix).ColumnWidth, .MinimumWidth)
                End With

                grd2.Columns.Add(colTextBox)

                ' Column 0 is the Type column. Rows put Nothing in it, so it is hidden.
                If ix = 0 Then grd2.Columns(ix).Visible = False
            Next

            bInitGrid = False       '--initialize

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Puts every column back to its arrGrdCol width, matched by index. It expects LoadGrid to have
    ''' created at least eight columns; otherwise grd2.Columns(ix) throws and the catch ends the
    ''' reset. Because bInitGrid is set, the restored widths are not passed to SaveGridWidth.
    ''' </summary>
    Private Sub RestoreGridWidth()
        Dim ix As Integer
        Dim iCols As Integer
        Dim iMaxCols As Short
        Dim strCaption As String = ""
        Dim arrGridWidths() As String

        Try
            bInitGrid = True        '--initialize
            LoadGridNames()
            iCols = UBound(arrGrdCol) + 1
            iMaxCols = UBound(arrGrdCol)

            If iCols = 0 Then
                iCols = 0      '--set to zero
            End If

            grd2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            For ix = 0 To iCols - 1
                grd2.Columns(ix).Width = Math.Max(arrGrdCol(ix).ColumnWidth, grd2.Columns(ix).MinimumWidth)
            Next

            arrGridWidths = Nothing
            bInitGrid = False        '--initialize

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Every user resize is saved under this form's name. Resizes made while bInitGrid is True
    ''' return before saving.
    ''' </summary>
    Private Sub grd2_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles grd2.ColumnWidthChanged

        Try
            If bInitGrid Then Exit Sub
            g_DataFunctions.SaveGridWidth(Me.Name, grd2)
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "List Labels"


    ''' <summary>
    ''' Only mnu1_0_0 is wired to this handler, so the second Case runs only if the handler is also
    ''' attached to mnu1_0_1. Both branches check the user's access right for the form number shown
    ''' in FormNum before calling MakeNewReportFile with the sender's name.
    ''' </summary>
    Private Sub CreateNewLLReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu1_0_0.Click

        Try

            Me.Cursor = Cursors.WaitCursor


            Dim bAllowed As Boolean
            ' sender is an Object, so .name is resolved at run time.
            Select Case sender.name

                Case "mnu1_0_0"  'List and Labels
                    bAllowed = g_DataEx.AccessRight(globalvars.g_lUserNr, FormNum.Text, 0, 0)
                    If bAllowed Then
                        MakeNewReportFile(sender.name)
                    End If

                Case "mnu1_0_1"  'List and Labels
                    bAllowed = g_DataEx.AccessRight(globalvars.g_lUserNr, FormNum.Text, 0, 0)
                    If bAllowed Then
                        MakeNewReportFile(sender.name)
                    End If

            End Select


            Me.Cursor = Cursors.Default

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Maps the menu name to a number and a file extension: "mnu1_0" gives 1 and ".lst", "mnu1_1"
    ''' gives 2 and ".crd". Any other name leaves 0 and an empty extension, and this includes the
    ''' "mnu1_0_0" passed by CreateNewLLReport_Click. It then takes mnu1_0_0's caption without its
    ''' access-key markers. All the results stay in local variables.
    ''' </summary>
    Private Sub MakeNewReportFile(ByVal sWhat As String)
        Dim sName As String = ""
        Dim int As Integer
        Dim sExt As String = String.Empty
        Dim sSubPath As String = String.Empty

        Try

            Select Case sWhat
                Case "mnu1_0"
                    int = 1
                    sExt = ".lst"
                Case "mnu1_1"
                    int = 2
                    sExt = ".crd"
            End Select


            sName = mnu1_0_0.Text
            ' Removing "&" turns a caption such as "&New" into "New".
            sName = sName.Replace("&", "")

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Handles both mnu0_0 (new report entry) and mnu0_2 (delete), and tells them apart by the
    ''' sender's name.
    ''' </summary>
    Private Sub mnu0_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu0_0.Click, mnu0_2.Click

        Dim bAllowed As Boolean
        Dim sTitle As String = String.Empty

        Try

            Me.Cursor = Cursors.WaitCursor

            Select Case sender.name

                Case "mnu0_0"
                    ' Asks to enter the "Report Names" table under the id "-2" before the dialog
                    ' opens. The same table and id are released through ExitOpenForms after the
                    ' dialog closes.
                    bAllowed = g_DataEx.IsItOkayToEnter("Report Names", "-2", bMango)
                    If bAllowed = True Then
                        With frmRepDet
                            ' nOption 0 marks the new-entry path, while EditReport sets nOption 1.
                            ' Both paths set nMode 1.
                            .nOption = 0
                            .nMode = 1
                            ' Filled while this list is still enabled: Mono disables it for the
                            ' dialog, and its check boxes would all read as disabled in Load.
                            .LoadComboBox()
                            .ShowDialog()
                            ' Disposing the default instance makes the next use of frmRepDet
                            ' create a fresh form, so no field values carry over to the next
                            ' dialog.
                            .Dispose()
                        End With

                        bAllowed = g_DataEx.ExitOpenForms("Report Names", "-2", "")
                    End If

                Case "mnu0_2"
                    ' Delete rights are checked against this fixed title, not against
                    ' FormNum.Text.
                    sTitle = "6.40.01.001"  '--open
                    bAllowed = g_DataEx.AccessRight(globalvars.g_lUserNr, sTitle, 0, 0)
                    If bAllowed Then
                        DeleteData()
                    End If

            End Select


            Me.Cursor = Cursors.Default

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Counts the [Report Names] rows whose Module is 5, 6 or 7. When the query throws, the
    ''' function ends without a Return and so returns 0.
    ''' </summary>
    Private Function CheckObjNetRpt() As Integer

        Dim rst As DataView
        Dim strSQL As String = String.Empty

        Try

            strSQL = "SELECT * "
            strSQL = strSQL + "FROM [Report Names] "
            strSQL = strSQL + "WHERE (([Report Names].[Module] = 5)) OR (([Report Names].[Module] = 6)) OR (([Report Names].[Module] = 7))"

            rst = BLLDF.ExecuteDataTable(1, strSQL).DefaultView
            Return rst.Count

        Catch ex As Exception

        End Try


    End Function


    ''' <summary>
    ''' Clears grd2 and refills it from [Report Names]. chk2 adds Module 5 and chk3 adds Module 7 to
    ''' the filter. sModule collects the report numbers that are allowed: "3" for chk2 and "1" for
    ''' chk3, separated by a space. For example, with both checked the query is WHERE Module 5 OR
    ''' Module 7, and sModule is "3 1".
    ''' </summary>
    Private Sub ShowObjNetRpt()

        Dim i As Integer
        Dim ix As Integer
        Dim rst As DataView
        Dim strSQL As String = String.Empty
        Dim sName As String
        Dim sRemarks As String
        Dim sFileName As String
        Dim lRptNum As Integer
        Dim lKey As Integer
        Dim lModNum As Integer
        Dim newRow As String()
        Dim bDefault As Boolean = False
        Dim sDefault As String
        Dim sReport As String = String.Empty
        Dim sReports As String = String.Empty
        Dim sModule As String = String.Empty

        Try

            Me.Cursor = Cursors.WaitCursor

            grd2.Rows.Clear()
            ' With only chk3 checked, sModule is " 1". With only chk2 checked, it is "3 ".
            If chk2.Checked Then sModule = sModule & "3"
            sModule = sModule & " "
            If chk3.Checked Then sModule = sModule & "1"

            strSQL = "SELECT * "
            strSQL = strSQL + "FROM [Report Names] "
            ' With neither box checked, the text ends in a bare WHERE before ORDER BY. If the
            ' database rejects it, the catch leaves the grid cleared.
            If chk2.Checked Then
                strSQL = strSQL + "WHERE (([Report Names].[Module] = 5))"
            Else
                strSQL = strSQL + "WHERE "
            End If

            ' When chk2 has already added its condition, the Module 7 test is joined with OR.
            ' Otherwise it follows the bare WHERE directly.
            If chk3.Checked Then
                If F.Right(strSQL, 1) = ")" Then
                    strSQL = strSQL + " OR (([Report Names].[Module] = 7))"
                Else
                    strSQL = strSQL + "(([Report Names].[Module] = 7))"
                End If

            End If

            strSQL = strSQL + " ORDER BY [Report Names].[Key] "
            rst = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

            If rst.Count > 0 Then
                For i = 0 To rst.Count - 1
                    sReport = Trim(rst(i).Item("Report").ToString)
                    ' Contains is a substring test. A Report of "3" passes with "3 1". Empty
                    ' Report text also passes, because every string contains the empty string.
                    bDefault = sModule.Contains(sReport)

                    If bDefault = True Then
                        Dim datarow As System.Data.DataRowView = rst(i)
                        sName = rst(i).Item("Name").ToString
                        sRemarks = rst(i).Item("Remarks").ToString
                        sFileName = rst(i).Item("Filename").ToString

                        ' The Default column comes back as text in two forms: "-1" for true when
                        ' g_nDatabaseType is 0, and "True" for the other database types.
                        If g_nDatabaseType = 0 Then
                            If rst(i).Item("Default").ToString = "-1" Then
                                bDefault = True
                            Else
                                bDefault = False
                            End If
                        Else
                            If rst(i).Item("Default").ToString = "True" Then
                                bDefault = True
                            Else
                                bDefault = False
                            End If
                        End If


                        If bDefault = True Then
                            sDefault = "x"
                        Else
                            sDefault = ""
                        End If

                        ' These string-to-Integer conversions are implicit. Non-numeric text
                        ' throws, and the catch ends the loop, so only the rows already added
                        ' remain.
                        lRptNum = rst(i).Item("Report").ToString
                        lKey = rst(i).Item("Key").ToString
                        lModNum = rst(i).Item("Module").ToString

                        ' The cell order must match arrGrdCol: hidden Type, Name, Remarks,
                        ' Filename, Default mark, Report, Key, Module. The numbers are stored as
                        ' strings.
                        newRow = New String() {Nothing, sName, sRemarks, sFileName, sDefault, lRptNum, lKey, lModNum}

                        ' Each Add raises grd2_RowsAdded, which enables the edit, delete and
                        ' report-file menu items.
                        ix = grd2.Rows.Add(newRow)
                        datarow = Nothing

                    End If

                Next i
            End If


        Catch ex As Exception

        Finally

            ' Runs even when the query or a conversion throws, so the wait cursor does not stay
            ' on.
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Refreshes the grid from the [Report Names] filters through ShowObjNetRpt. The check-box
    ''' handlers also call this method directly.
    ''' </summary>
    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click

        Try

            Me.Cursor = Cursors.WaitCursor

            ShowObjNetRpt()

            Me.Cursor = Cursors.Default

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Any change to chk2 or chk3 enables cmd1 so the user can run the query again. LoadSalRep
    ''' disables it after a load.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk3.CheckedChanged, chk2.CheckedChanged

        Try
            cmd1.Enabled = True
        Catch ex As Exception

        End Try

    End Sub

    Private Sub grd2_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grd2.RowsAdded

        Try
            mnu0_1.Enabled = True
            mnu0_2.Enabled = True

            mnu1_1.Enabled = True

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads Report, Key and Module from the selected row and loads the full record from [Report
    ''' Names 1] when Module is 12, or from [Report Names] otherwise. It then fills frmRepDet in
    ''' edit mode and shows it. Without a selected row, SelectedRows.Item(0) throws and the catch
    ''' shows nothing.
    ''' </summary>
    Private Sub EditReport()

        Dim rst As DataView
        Dim sNo As Long
        Dim strSQL As String = String.Empty
        Dim iReportNum As Integer
        Dim iModule As Integer
        Dim sRptName As String = String.Empty
        Dim sTable As String = String.Empty

        Try
            iReportNum = grd2.Rows(grd2.SelectedRows.Item(0).Index).Cells(5).Value
            sNo = grd2.Rows(grd2.SelectedRows.Item(0).Index).Cells(6).Value
            iModule = grd2.Rows(grd2.SelectedRows.Item(0).Index).Cells(7).Value

            If iModule = 12 Then
                strSQL = "SELECT * "
                strSQL = strSQL + "FROM [Report Names 1] "
                strSQL = strSQL + "WHERE (([Report Names 1].[Module] = " & iModule & ")) "
                strSQL = strSQL + " AND (([Report Names 1].[Report] = " & iReportNum & ")) "
                strSQL = strSQL + " AND (([Report Names 1].[Key] = " & sNo & ")) "
            Else
                strSQL = "SELECT * "
                strSQL = strSQL + "FROM [Report Names] "
                strSQL = strSQL + "WHERE (([Report Names].[Module] = " & iModule & ")) "
                strSQL = strSQL + " AND (([Report Names].[Report] = " & iReportNum & ")) "
                strSQL = strSQL + " AND (([Report Names].[Key] = " & sNo & ")) "
            End If
            rst = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

            ' The check box whose caption fills frmRepDet.cbo1 is chosen by report number. For
            ' example, Module 12 with Report 3 takes chk8's text without "&". Outside Module 12,
            ' Report 3 maps to chk2 and Report 1 to chk3. Reports 11, 16, 17 and unlisted numbers
            ' leave the name empty.
            If rst.Count > 0 Then
                If iModule = 12 Then
                    If iReportNum = 1 Then
                        sRptName = chk5.Text
                        sRptName = sRptName.Replace("&", "")
                    ElseIf iReportNum = 2 Then
                        sRptName = chk6.Text
                        sRptName = sRptName.Replace("&", "")
                    ElseIf iReportNum = 3 Then
                        sRptName = chk8.Text
                        sRptName = sRptName.Replace("&", "")
                    ElseIf iReportNum = 4 Then
                        sRptName = chk9.Text
                        sRptName = sRptName.Replace("&", "")
                    ElseIf iReportNum = 7 Then
                        sRptName = chk10.Text
                        sRptName = sRptName.Replace("&", "")
                    ElseIf iReportNum = 8 Then
                        sRptName = chk11.Text
                        sRptName = sRptName.Replace("&", "")
                    ElseIf iReportNum = 9 Then
                        sRptName = chk12.Text
                        sRptName = sRptName.Replace("&", "")
                    ElseIf iReportNum = 10 Then
                        sRptName = chk13.Text
                        sRptName = sRptName.Replace("&", "")
                    ElseIf iReportNum = 11 Then
                    ElseIf iReportNum = 12 Then
                        sRptName = chk15.Text
                        sRptName = sRptName.Replace("&", "")
                    End If
                Else
                    If iReportNum = 16 Then
                    ElseIf iReportNum = 17 Then
                    ElseIf iReportNum = 3 Then
                        sRptName = chk2.Text
                        sRptName = sRptName.Replace("&", "")
                    ElseIf iReportNum = 1 Then
                        sRptName = chk3.Text
                        sRptName = sRptName.Replace("&", "")
                    End If
                End If

                With frmRepDet
                    .LoadComboBox()
                    ' This global flag is raised while the fields are filled and cleared again
                    ' before the key, module and option are set.
                    globalvars.bLoading = True
                    .cbo1.Text = sRptName
                    .txt0.Text = Trim(rst(0).Item("Name").ToString)
                    .txt2.Text = Trim(rst(0).Item("Copies").ToString)

                    ' CBool accepts "True"/"False" and numeric text such as "-1". Empty text
                    ' throws, and the catch then skips the dialog.
                    If CBool(rst(0).Item("UseSelectedPrinter").ToString) Then
                        .chk0.Checked = True
                    Else
                        .chk0.Checked = False
                    End If

                    .lblName0.Text = Trim(rst(0).Item("Path").ToString)
                    .lblName1.Text = Trim(rst(0).Item("Filename").ToString)
                    .txt1.Text = Trim(rst(0).Item("Remarks").ToString)
                    ' The default entry shows lbl6 and disables cmd4. The Default text is tested
                    ' in the same two forms as in ShowObjNetRpt.
                    If g_nDatabaseType = 0 Then
                        If rst(0).Item("Default").ToString = "-1" Then
                            .lbl6.Visible = True
                            .cmd4.Enabled = False
                        Else
                            .lbl6.Visible = False
                        End If
                    Else
                        If rst(0).Item("Default").ToString = "True" Then
                            .lbl6.Visible = True
                            .cmd4.Enabled = False
                        Else
                            .lbl6.Visible = False
                        End If
                    End If

                    ' cbo1 is locked because the report type is part of the key used to find this
                    ' record.
                    .cbo1.Enabled = False
                    .nMode = 1 '-- editmode
                    .lKey = sNo
                    .nWhatRpt = iReportNum
                    globalvars.bLoading = False
                    .nMod = iModule
                    .nOption = 1
                    .ShowDialog()
                    ' Disposing the form here means the nOption and nRow values set by
                    ' mnu0_1_Click last only for this dialog.
                    .Dispose()
                End With

            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Also handles double-clicks anywhere on grd2, which opens the currently selected row. nOption
    ''' and nRow are set on the same default instance that EditReport then shows, so they are still
    ''' set when the dialog opens.
    ''' </summary>
    Private Sub mnu0_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu0_1.Click, grd2.DoubleClick

        Try
            Me.Cursor = Cursors.WaitCursor

            frmRepDet.nOption = 1


            Dim intRowindex As Integer
            intRowindex = Me.grd2.SelectedRows(0).Index
            frmRepDet.nRow = intRowindex


            EditReport()

            Me.Cursor = Cursors.Default

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Names > Remarks edits the remarks of the selected entry in the remarks lookup (frmText) and
    ''' saves them to its row, in the table that EditReport reads it from.
    ''' </summary>
    Private Sub mnu0_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu0_3.Click
        ' The remarks are written back by Module, Report and Key, using the same three cells (7, 5
        ' and 6) that EditReport uses.
        Dim oClass As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        Try
            With grd2.Rows(grd2.SelectedRows.Item(0).Index)
                RemarksLookupValue(.Cells(2))
                oClass.SetSQLFields("Remarks", Trim(.Cells(2).Value), eFType.CharFieldType)
                ' arrWhere is shared and not declared here. ReDim replaces it with three empty
                ' conditions before they are filled.
                ReDim arrWhere(2)
                ' For example, Module 12, Report 3 and Key 42 give " = 12", " = 3" and " = 42",
                ' and the update goes to "Report Names 1". An empty cell makes CInt throw, and
                ' nothing is saved.
                arrWhere(0).Name = "Module" : arrWhere(0).Value = " = " & CInt(.Cells(7).Value)
                arrWhere(1).Name = "Report" : arrWhere(1).Value = " = " & CInt(.Cells(5).Value)
                arrWhere(2).Name = "Key" : arrWhere(2).Value = " = " & CInt(.Cells(6).Value)
                BLLDF.UpdateData(DatabaseFunctionBL.DB_COMPANY, oClass.GetSQLFields, If(CInt(.Cells(7).Value) = 12, "Report Names 1", "Report Names"), arrWhere)
            End With
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' After a Yes/No prompt whose default button is No, this method deletes the selected entry
    ''' from its table and removes its grid row. The Key cell is used as the id for the
    ''' IsItOkayToEnter and ExitOpenForms calls on both tables.
    ''' </summary>
    Private Sub DeleteData()

        Dim sNo As Long
        Dim strSQL As String = String.Empty
        Dim bAllowed As Boolean
        Dim bAllowed1 As Boolean
        Dim iRow As Integer
        Dim sNextNum As String = String.Empty
        Dim iModule As Integer
        Dim iMod As Integer

        Try

            If MsgBox(g_Messages.ShowMessage(6), MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, globalvars.g_sAppTitle) = MsgBoxResult.Yes Then

                sNextNum = grd2.Rows(grd2.SelectedRows.Item(0).Index).Cells(6).Value

                bAllowed = g_DataEx.IsItOkayToEnter("Report Names", sNextNum, bMango)
                bAllowed1 = g_DataEx.IsItOkayToEnter("Report Names 1", sNextNum, bMango)

                ' The delete goes ahead if either table lets the user enter under that id.
                If bAllowed = True Or bAllowed1 = True Then

                    ' iMod holds the Report cell (index 5). iModule holds the Module cell (index
                    ' 7).
                    iMod = grd2.Rows(grd2.SelectedRows.Item(0).Index).Cells(5).Value
                    sNo = grd2.Rows(grd2.SelectedRows.Item(0).Index).Cells(6).Value
                    iModule = grd2.Rows(grd2.SelectedRows.Item(0).Index).Cells(7).Value

                    Select Case iModule
                        Case 12
                            strSQL = "DELETE "
                            strSQL = strSQL + "FROM [Report Names 1] "
                            strSQL = strSQL + "WHERE (([Report Names 1].[Module] = 12)) "
                            strSQL = strSQL + "AND (([Report Names 1].[Report] = " & iMod & ")) "
                            strSQL = strSQL + "AND (([Report Names 1].[Key] = " & sNo & ")) "
                        Case Else
                            strSQL = "DELETE "
                            strSQL = strSQL + "FROM [Report Names] "
                            strSQL = strSQL + "WHERE (([Report Names].[Module] = " & iModule & ")) "
                            strSQL = strSQL + "AND (([Report Names].[Report] = " & iMod & ")) "
                            strSQL = strSQL + "AND (([Report Names].[Key] = " & sNo & ")) "
                    End Select

                    ' If this statement throws, the catch skips removing the grid row and the two
                    ' ExitOpenForms calls.
                    BLLDF.ExecuteSQL(1, strSQL)

                    iRow = grd2.SelectedRows.Item(0).Index
                    ' Removing the row raises grd2_RowsRemoved, which disables the menu items once
                    ' the grid is empty.
                    grd2.Rows.RemoveAt(iRow)

                    bAllowed = g_DataEx.ExitOpenForms("Report Names", sNextNum, "")
                    bAllowed1 = g_DataEx.ExitOpenForms("Report Names 1", sNextNum, "")
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Keeps the edit, delete and report-file items enabled only while grd2 has rows.
    ''' </summary>
    Private Sub grd2_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles grd2.RowsRemoved

        Try
            mnu0_1.Enabled = (grd2.Rows.Count <> 0)
            mnu0_2.Enabled = (grd2.Rows.Count <> 0)

            mnu1_1.Enabled = (grd2.Rows.Count <> 0)


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Access is checked against the form number shown in FormNum before the report file path is
    ''' built.
    ''' </summary>
    Private Sub mnu1_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu1_1.Click
        'Edit Report File
        Try
            If g_DataEx.AccessRight(globalvars.g_lUserNr, FormNum.Text, 0, 0) Then EditReportfile()
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Finds the selected entry's table from its Module cell (12 means [Report Names 1]) and builds
    ''' the report file path from the record's Path and Filename. Outside Module 12, the caption
    ''' mapping ties Report 16 to chk2 and Report 17 to chk3.
    ''' </summary>
    Private Sub EditReportfile()

        Dim rst As Data.DataView
        Dim sNo As Long
        Dim strSQL As String = String.Empty
        Dim iReportNum As Integer
        Dim iModule As Integer
        Dim sRptName As String = String.Empty
        Dim sTable As String
        Dim sFile As String = String.Empty
        Dim sPath As String = String.Empty


        Try
            iReportNum = grd2.Rows(grd2.SelectedRows.Item(0).Index).Cells(5).Value
            sNo = grd2.Rows(grd2.SelectedRows.Item(0).Index).Cells(6).Value
            iModule = grd2.Rows(grd2.SelectedRows.Item(0).Index).Cells(7).Value

            If iModule = 12 Then
                sTable = "Report Names 1"

                If iReportNum = 1 Then
                    sRptName = chk5.Text
                    sRptName = sRptName.Replace("&", "")
                ElseIf iReportNum = 2 Then
                    sRptName = chk6.Text
                    sRptName = sRptName.Replace("&", "")
                ElseIf iReportNum = 3 Then
                    sRptName = chk8.Text
                    sRptName = sRptName.Replace("&", "")
                ElseIf iReportNum = 4 Then
                    sRptName = chk9.Text
                    sRptName = sRptName.Replace("&", "")
                ElseIf iReportNum = 7 Then
                    sRptName = chk10.Text
                    sRptName = sRptName.Replace("&", "")
                ElseIf iReportNum = 8 Then
                    sRptName = chk11.Text
                    sRptName = sRptName.Replace("&", "")
                ElseIf iReportNum = 9 Then
                    sRptName = chk12.Text
                    sRptName = sRptName.Replace("&", "")
                ElseIf iReportNum = 10 Then
                    sRptName = chk13.Text
                    sRptName = sRptName.Replace("&", "")
                ElseIf iReportNum = 11 Then
                ElseIf iReportNum = 12 Then
                    sRptName = chk15.Text
                    sRptName = sRptName.Replace("&", "")
                End If
            Else
                sTable = "Report Names"

                If iReportNum = 1 Then
                ElseIf iReportNum = 3 Then
                ElseIf iReportNum = 16 Then
                    sRptName = chk2.Text
                    sRptName = sRptName.Replace("&", "")
                ElseIf iReportNum = 17 Then
                    sRptName = chk3.Text
                    sRptName = sRptName.Replace("&", "")
                End If
            End If


            strSQL = "SELECT * "

            strSQL = strSQL + "FROM [" & sTable & "] "

            strSQL = strSQL + "WHERE (([" & sTable & "].[Module] = " & iModule & ")) "

            strSQL = strSQL + "AND (([" & sTable & "].[Report] = " & iReportNum & ")) "

            strSQL = strSQL + "AND (([" & sTable & "].[Key] = " & sNo & ")) "

            rst = BLLDF.ExecuteDataTable(1, strSQL).DefaultView


            ' When no record matches, sPath and sFile stay empty, and sFile ends up as
            ' globalvars.sLLPath alone.
            If rst.Count > 0 Then
                sPath = Trim(rst(0).Item("Path").ToString)
                sFile = Trim(rst(0).Item("Filename").ToString)
            End If


            ' An empty Path falls back to globalvars.sLLPath. Otherwise a trailing backslash is
            ' ensured, so "D:\Rpt" and "list.lst" become "D:\Rpt\list.lst".
            If sPath = "" Then
                sPath = globalvars.sLLPath
            Else
                If Strings.Right(sPath, 1) <> "\" Then sPath = sPath & "\"
            End If

            sFile = sPath & sFile



        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Resets the column widths to the defaults. Because RestoreGridWidth sets bInitGrid, the reset
    ''' widths are not saved.
    ''' </summary>
    Private Sub mnu2_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu2_0.Click
        Try

            Me.Cursor = Cursors.WaitCursor
            RestoreGridWidth()
            Me.Cursor = Cursors.Default

        Catch ex As Exception

        End Try

    End Sub

#End Region

#End Region

    Private Sub mnu1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu1_0.Click

    End Sub
    ''' <summary>
    ''' Appends to grd2, without clearing it first, the Module 12 rows of [Report Names 1] whose
    ''' Report number is selected by the salary check boxes. sModule collects the same numbers for a
    ''' second check on each row.
    ''' </summary>
    Private Sub LoadSalRep()

        Dim resultsDataView As DataView
        Dim i As Integer
        Dim row As Integer
        Dim strSQL As String
        Dim sName As String
        Dim sRemarks As String
        Dim sFileName As String
        Dim lRptNum As Int32
        Dim lKey As Int32
        Dim lModNum As Int32
        Dim sReport As String
        Dim bDefault As Boolean = False
        Dim sDefault As String
        Dim newRow As String()
        Dim sModule As String = String.Empty

        Try

            ' Only Module 12 entries from [Report Names 1] are read. Example: chk4 and chk5
            ' checked and the rest off gives " AND ([Report Names 1].[Report] = 1)" and an sModule
            ' of "1 " followed by separator spaces.
            strSQL = "SELECT * FROM "
            strSQL = strSQL + "[Report Names 1] WHERE (([Report Names 1].[Module] = 12))"

            ' chk5 and chk6 count only while chk4 is checked, and chk8 and chk9 only while chk7 is
            ' checked. The sub-boxes keep their state when disabled, but they are not read then.
            If chk4.Checked Then 'Other Reports
                If chk5.Checked Then         'Employee List
                    sModule = sModule & "1"
                    strSQL = strSQL + " AND ([Report Names 1].[Report] = 1"
                Else
                    ' A trailing " AND" marks that no Report condition has been added yet. The
                    ' later checks open a parenthesis before the next condition when the text ends
                    ' in " AND", and join it with OR otherwise.
                    strSQL = strSQL + " AND"
                End If

                sModule = sModule & " "

                If chk6.Checked Then         'Labels and Cards
                    sModule = sModule & "2"
                    If F.Right(strSQL, 4) = " AND" Then
                        strSQL = strSQL + " ([Report Names 1].[Report] = 2"
                    Else
                        strSQL = strSQL + " OR [Report Names 1].[Report] = 2"
                    End If
                End If

                sModule = sModule & " "
            Else
                ' With chk4 unchecked, " AND" is appended so that the first report condition added
                ' later opens the parenthesis.
                strSQL = strSQL + " AND"
            End If

            If chk7.Checked Then 'Code Reports
                If chk8.Checked Then 'Group Codes
                    sModule = sModule & "3"
                    If F.Right(strSQL, 4) = " AND" Then
                        strSQL = strSQL + " ([Report Names 1].[Report] = 3"
                    Else
                        strSQL = strSQL + " OR [Report Names 1].[Report] = 3"
                    End If

                End If

                sModule = sModule & " "

                If chk9.Checked Then
                    sModule = sModule & "4"
                    If F.Right(strSQL, 4) = " AND" Then
                        strSQL = strSQL + " ([Report Names 1].[Report] = 4"
                    Else
                        strSQL = strSQL + " OR [Report Names 1].[Report] = 4"
                    End If
                End If
                sModule = sModule & " "

            End If

            ' For example, with chk4 and chk6 checked and chk5, chk7 and the later boxes off
            ' except chk10, the filter becomes "AND ([Report Names 1].[Report] = 2 OR [Report
            ' Names 1].[Report] = 7)".
            If chk10.Checked Then   'Earnings
                sModule = sModule & "7"
                If F.Right(strSQL, 4) = " AND" Then
                    strSQL = strSQL + " ([Report Names 1].[Report] = 7"
                Else
                    strSQL = strSQL + " OR [Report Names 1].[Report] = 7"
                End If
            End If
            sModule = sModule & " "

            If chk11.Checked Then   'Salary
                sModule = sModule & "8"
                If F.Right(strSQL, 4) = " AND" Then
                    strSQL = strSQL + " ([Report Names 1].[Report] = 8"
                Else
                    strSQL = strSQL + " OR [Report Names 1].[Report] = 8"
                End If
            End If
            sModule = sModule & " "

            If chk12.Checked Then ' Employee Advice
                sModule = sModule & "9"
                If F.Right(strSQL, 4) = " AND" Then
                    strSQL = strSQL + " ([Report Names 1].[Report] = 9"
                Else
                    strSQL = strSQL + " OR [Report Names 1].[Report] = 9"
                End If
            End If
            sModule = sModule & " "

            If chk13.Checked Then 'Bank Instructions
                sModule = sModule & "10"
                If F.Right(strSQL, 4) = " AND" Then
                    strSQL = strSQL + " ([Report Names 1].[Report] = 10"
                Else
                    strSQL = strSQL + " OR [Report Names 1].[Report] = 10"
                End If
            End If
            sModule = sModule & " "

            If chk15.Checked Then 'New Tax Statement
                sModule = sModule & "12"
                If F.Right(strSQL, 4) = " AND" Then
                    strSQL = strSQL + " ([Report Names 1].[Report] = 12"
                Else
                    strSQL = strSQL + " OR [Report Names 1].[Report] = 12"
                End If
            End If

            ' When no report box added a condition, the trailing " AND" is cut off and only the
            ' Module 12 filter is left. Otherwise the parenthesis opened by the first condition is
            ' closed.
            If F.Right(strSQL, 4) = " AND" Then
                strSQL = strSQL.Substring(0, strSQL.Length - 4)
            Else
                strSQL = strSQL + ")"
            End If
            strSQL = strSQL + " ORDER BY [Report Names 1].[Key]"

            resultsDataView = BLLDF.ExecuteDataTable(1, strSQL).DefaultView

            If resultsDataView.Count > 0 Then
                For i = 0 To resultsDataView.Count - 1
                    sReport = Trim(resultsDataView(i).Item("Report").ToString)
                    ' The query has already limited Report, so this test seldom drops a row. As a
                    ' substring check, "1" also matches inside "10" or "12".
                    bDefault = sModule.Contains(sReport)

                    If bDefault = True Then
                        Dim datarow As System.Data.DataRowView = resultsDataView(i)
                        sName = resultsDataView(i).Item("Name").ToString
                        sRemarks = resultsDataView(i).Item("Remarks").ToString
                        sFileName = resultsDataView(i).Item("Filename").ToString

                        ' Here both "1" and "-1" count as default, whatever the database type.
                        If resultsDataView(i).Item("Default").ToString = "1" Or resultsDataView(i).Item("Default").ToString = "-1" Then
                            bDefault = True
                        Else
                            bDefault = False
                        End If

                        If bDefault = True Then
                            sDefault = "x"
                        Else
                            sDefault = ""
                        End If

                        ' These values go through implicit string-to-Int32 conversions.
                        ' Non-numeric text throws, and the rest of the loop is skipped.
                        lRptNum = resultsDataView(i).Item("Report").ToString
                        lKey = resultsDataView(i).Item("Key").ToString
                        lModNum = resultsDataView(i).Item("Module").ToString

                        newRow = New String() {Nothing, sName, sRemarks, sFileName, sDefault, lRptNum, lKey, lModNum}

                        row = grd2.Rows.Add(newRow)
                        datarow = Nothing


                    End If

                Next i
            End If

            ' Disabled until a check box changes, so the same selection is not loaded twice.
            cmd1.Enabled = False

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' chk4 enables or disables its sub-options chk5 and chk6 and enables cmd1. It does not reload
    ''' the grid.
    ''' </summary>
    Private Sub chk4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk4.CheckedChanged
        Try
            If chk4.Checked Then
                chk5.Enabled = True
                chk6.Enabled = True
            Else
                chk5.Enabled = False
                chk6.Enabled = False
            End If
            cmd1.Enabled = True

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' chk7 does the same for chk8 and chk9.
    ''' </summary>
    Private Sub chk7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk7.CheckedChanged

        Try
            If chk7.Checked Then
                chk8.Enabled = True
                chk9.Enabled = True
            Else
                chk8.Enabled = False
                chk9.Enabled = False
            End If
            cmd1.Enabled = True

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Both branches are empty, so a change to chk16 only reloads the grid through cmd1_Click.
    ''' </summary>
    Private Sub chkAP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk16.CheckedChanged

        Try

            If chk16.Checked Then

            Else

            End If
            cmd1_Click(sender, e)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' chk17 copies its state to chk2. If this changes chk2, chk_CheckedChanged enables cmd1, and
    ''' then cmd1_Click reloads the grid with the new Module 5 filter.
    ''' </summary>
    Private Sub chkAR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk17.CheckedChanged

        Try
            If chk17.Checked Then
                chk2.Checked = True
            Else
                chk2.Checked = False
            End If
            cmd1_Click(sender, e)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' chk18 copies its state to chk3 in the same way. This is the path Load uses to produce the
    ''' first listing.
    ''' </summary>
    Private Sub chkGL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk18.CheckedChanged

        Try
            If chk18.Checked Then
                chk3.Checked = True
            Else
                chk3.Checked = False
            End If
            cmd1_Click(sender, e)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' chk19 sets chk4, chk7, chk10 to chk13 and chk15 together. Each change raises its own
    ''' handler, and chk4 and chk7 enable or disable their sub-boxes. chk5, chk6, chk8 and chk9 keep
    ''' their state. cmd1_Click then runs ShowObjNetRpt, which reads only chk2 and chk3.
    ''' </summary>
    Private Sub chkSalary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk19.CheckedChanged
        Try
            If chk19.Checked Then
                chk4.Checked = True
                chk7.Checked = True
                chk10.Checked = True
                chk11.Checked = True
                chk12.Checked = True
                chk13.Checked = True
                chk15.Checked = True
            Else
                chk4.Checked = False
                chk7.Checked = False
                chk10.Checked = False
                chk11.Checked = False
                chk12.Checked = False
                chk13.Checked = False
                chk15.Checked = False
            End If

            cmd1_Click(sender, e)

        Catch ex As Exception

        End Try
    End Sub
End Class
