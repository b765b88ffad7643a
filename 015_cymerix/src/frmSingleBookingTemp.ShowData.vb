' Option Compare Text makes every string comparison here case-insensitive, so "MNU" or "Btn"
' prefixes match the checks below. The code fills the booking form's menus, toolbar and grid from
' language-file texts and saved profile settings, then loads stored booking rows and checks their
' accounts. ShowData rebuilds the grid columns from arrGrdCol, calls ShowTemplates to load rows,
' and then applies the saved column order and widths through ShowColumns. SaveColumnSizeWidth
' writes that layout back to the same "GL Columns" keys. The loaders pass each row to ShowRecord,
' and when lKey is 1 they run CheckAcct1 and CheckCCCO on the first grid row's account while
' bBlankRowPresent is briefly True. Those two checks set the currency, VAT, cost center and cost
' object fields from the account records.
Option Compare Text
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System
Imports Microsoft.Win32
Partial Public Class frmSingleBookingTemp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Renames top-level menu items and the items under mnu0, mnu1 and mnu2 whose names start with
    ''' "mnu", using the "frmSingleBooking" section of the language file keyed by each item's name.
    ''' An exception in any loop ends the whole routine silently, so the items after it keep their
    ''' designer text.
    ''' </summary>
    Private Sub ShowMenuLabels()
        Try
            Dim nMnu As Integer
            ' Declared as Object so the lowercase .name and .text members are resolved late-bound
            ' at run time, whatever ToolStripItem subtype the item is.
            Dim objItem As Object
            Dim sItem As String

            For nMnu = 0 To mnu.Items.Count - 1
                If mnu.Items(nMnu).Name.Substring(0, 3) = "mnu" Then
                    objItem = mnu.Items(nMnu)
                    sItem = profile.ReadProfileString("frmSingleBooking", objItem.name, modGLDeclares.globalVarsGL.g_sGLFrmLngFile)
                    ' An empty result means no translation exists, so the current text is written
                    ' back unchanged.
                    If sItem = "" Then sItem = objItem.Text
                    objItem.Text = sItem
                End If
            Next

            For nMnu = 0 To mnu0.DropDownItems.Count - 1
                If mnu0.DropDownItems(nMnu).Name.Substring(0, 3) = "mnu" Then
                    objItem = mnu0.DropDownItems(nMnu)
                    sItem = profile.ReadProfileString("frmSingleBooking", objItem.name, modGLDeclares.globalVarsGL.g_sGLFrmLngFile)
                    If sItem = "" Then sItem = objItem.Text
                    objItem.Text = sItem
                End If
            Next

            For nMnu = 0 To mnu1.DropDownItems.Count - 1
                If mnu1.DropDownItems(nMnu).Name.Substring(0, 3) = "mnu" Then
                    objItem = mnu1.DropDownItems(nMnu)
                    sItem = profile.ReadProfileString("frmSingleBooking", objItem.name, modGLDeclares.globalVarsGL.g_sGLFrmLngFile)
                    If sItem = "" Then sItem = objItem.Text
                    objItem.Text = sItem
                End If
            Next

            For nMnu = 0 To mnu2.DropDownItems.Count - 1
                If mnu2.DropDownItems(nMnu).Name.Substring(0, 3) = "mnu" Then
                    objItem = mnu2.DropDownItems(nMnu)
                    sItem = profile.ReadProfileString("frmSingleBooking", objItem.name, modGLDeclares.globalVarsGL.g_sGLFrmLngFile)
                    If sItem = "" Then sItem = objItem.Text
                    objItem.Text = sItem
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Does the same as ShowMenuLabels for toolbar items whose names start with "btn".
    ''' </summary>
    Private Sub ShowTlbrLabels()
        Try
            Dim nTlbr As Short
            Dim objItem As Object
            Dim sItem As String

            For nTlbr = 0 To tlbr.Items.Count - 1
                If tlbr.Items(nTlbr).Name.Substring(0, 3) = "btn" Then
                    objItem = tlbr.Items(nTlbr)
                    sItem = profile.ReadProfileString("frmSingleBooking", objItem.name, modGLDeclares.globalVarsGL.g_sGLFrmLngFile)
                    If sItem = "" Then sItem = objItem.text
                    objItem.text = sItem
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' sWhatRow lists column indexes and sWidth lists their widths, both separated by semicolons
    ''' and in display order. For example, "0;3;5" with "80;120;60" shows column 3 at display
    ''' position 1 with width 120. Columns not listed keep their current visibility.
    ''' </summary>
    Private Sub ShowColumns(ByVal sWhatRow As String, ByVal sWidth As String)
        Try
            Dim nCol As Short
            Dim arrWhatRow() As String
            Dim arrWidth() As String

            arrWhatRow = Split(sWhatRow, ";")
            arrWidth = Split(sWidth, ";")

            If arrWhatRow.Length > 0 Then
                For nCol = 0 To arrWhatRow.Length - 1
                    ' CInt throws on a non-numeric entry and arrWidth throws if it is shorter than
                    ' arrWhatRow. The Catch then leaves the earlier columns applied and nSColumn
                    ' unchanged.
                    grd.Columns(CInt(arrWhatRow(nCol).ToString)).Visible = True
                    grd.Columns(CInt(arrWhatRow(nCol).ToString)).Width = CInt(arrWidth(nCol).ToString)
                    grd.Columns(CInt(arrWhatRow(nCol).ToString)).DisplayIndex = nCol
                Next
                ' The count of placed columns sizes the arrays in SaveColumnSizeWidth, so the two
                ' methods must agree on it.
                nSColumn = CShort(arrWhatRow.Length)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the two semicolon lists that ShowColumns reads, placing each visible column's index
    ''' and width at its DisplayIndex slot. It assumes the visible columns sit at display positions
    ''' 0 to nSColumn-1. A visible column placed further right raises an out-of-range error, which
    ''' the Catch swallows, and then nothing is saved.
    ''' </summary>
    Private Sub SaveColumnSizeWidth()
        Try
            Dim nCol As Short
            Dim sNewCols As String = String.Empty
            Dim sNewWidth As String = String.Empty
            Dim sMyColumnsList() As String
            Dim sMyColumnsWidth() As String

            nCol = nSColumn
            ' If nSColumn is 0, these arrays are empty.
            ReDim sMyColumnsList(nCol - 1)
            ReDim sMyColumnsWidth(nCol - 1)
            Dim objColumn As DataGridViewColumn

            For Each objColumn In grd.Columns
                If objColumn.Visible Then
                    nCol = objColumn.DisplayIndex
                    sMyColumnsList(nCol) = objColumn.Index
                    sMyColumnsWidth(nCol) = objColumn.Width
                End If
            Next

            For nCol = 0 To sMyColumnsList.Length - 1
                ' Slots with no visible column stay Nothing and are skipped, so the saved lists
                ' have no empty entries.
                If Not IsNothing(sMyColumnsList(nCol)) Then
                    If Trim(sMyColumnsList(nCol).ToString) <> "" Then
                        If Trim(sNewCols) <> "" Then
                            sNewCols = sNewCols & ";"
                            sNewWidth = sNewWidth & ";"
                        End If
                        sNewCols = sNewCols & CStr(sMyColumnsList(nCol).ToString)
                        sNewWidth = sNewWidth & sMyColumnsWidth(nCol).ToString
                    End If
                End If
            Next
            ' These keys are the ones ShowData reads back when bRestoreGrid is False.
            profile.SaveProfileString("GL Columns", "ColumnsSingle", sNewCols, "")
            profile.SaveProfileString("GL Columns", "ColWidthSingle", sNewWidth, "")

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' When m_nSort is non-zero, only the rows are cleared and the existing columns stay, so a
    ''' re-sort keeps the user's layout. The Finally block resets m_nSort and bRestoreGrid, so each
    ''' flag affects one call only.
    ''' </summary>
    Public Sub ShowData()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim objColumn As System.Windows.Forms.DataGridViewTextBoxColumn = Nothing
            Dim nIndex As Short
            Dim sValue As String = String.Empty
            Dim sColumn As String = String.Empty
            Dim sWidth As String = String.Empty

            If m_nSort = 0 Then
                If grd.Columns.Count > 0 Then grd.Columns.Clear()
                If grd.Rows.Count > 0 Then grd.Rows.Clear()

                LoadGridNames()

                For nIndex = 0 To UBound(arrGrdCol)
                    objColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
                    With objColumn
                        ' The header text comes from keys "grd_col0", "grd_col1" and so on,
                        ' falling back to the built-in ColumnName.
                        sValue = profile.ReadProfileString("frmSingleBooking", "grd_col" & CType(nIndex, String), modGLDeclares.globalVarsGL.g_sGLFrmLngFile)
                        If sValue = "" Then sValue = arrGrdCol(nIndex).ColumnName
                        ' The column is named after its data field, so lookups such as
                        ' grd.Item("Account", 0) depend on a column whose ColumnDatafield is
                        ' "Account".
                        .Name = arrGrdCol(nIndex).ColumnDatafield
                        .HeaderText = sValue
                        .HeaderCell.Style.Alignment = Windows.Forms.DataGridViewContentAlignment.MiddleCenter
                        .DefaultCellStyle.Format = arrGrdCol(nIndex).ColumnFormat
                        ' The stored alignment must be one of the numeric values of
                        ' DataGridViewContentAlignment for this cast to give a valid alignment.
                        .DefaultCellStyle.Alignment = CType(arrGrdCol(nIndex).ColumnAlignment, Windows.Forms.DataGridViewContentAlignment)
                        .Width = CInt(arrGrdCol(nIndex).ColumnWidth)
                        Select Case nIndex
                            Case 11 To 15 '"ID","GLTRACKER1","GLTRACKER2","KEY","DIMENSION"
                                ' These columns start hidden, but ShowColumns shows any of them
                                ' that appears in the saved list.
                                .Visible = False
                        End Select
                    End With
                    grd.Columns.Add(objColumn)
                Next
            Else
                If grd.Rows.Count > 0 Then grd.Rows.Clear()
            End If

            ' Rows are loaded in both branches, and only after the columns exist.
            ShowTemplates()

            If Not bRestoreGrid Then
                sColumn = profile.ReadProfileString("GL Columns", "ColumnsSingle", "")
                sWidth = profile.ReadProfileString("GL Columns", "ColWidthSingle", "")

                ' An empty saved list leaves the default widths and order taken from arrGrdCol.
                If F.Length(sColumn) <= 0 Then
                Else
                    ShowColumns(sColumn, sWidth)
                End If
            End If

Cleanup:


        Catch ex As Exception

        Finally
            bRestoreGrid = False
            m_nSort = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Clears the entry form, then loads every stored row for the current form number and the
    ''' booking number shown on the booking-templates form (nFormNo 0) or the recurring-details form
    ''' (any other value).
    ''' </summary>
    Private Sub ShowTemplates()
        Dim dvShow As New DataView
        Dim nIndex As Short
        Dim sBookNr As String = String.Empty
        Dim sFields As String
        Dim sCriteria As String
        Dim bRet As Boolean

        Try
            ClearEntryForm()
            If nFormNo = 0 Then
                sBookNr = F.GVal(frmBookingTemplates.txt2.Text)
            Else
                sBookNr = F.GVal(frmRecurringDetails.txt2.Text)
            End If

            ' A zero booking number skips loading and leaves only the cleared form.
            If sBookNr <> 0 Then
                ' For example, nFormNo 2 and booking 15 give the criteria "1;2;1;15", paired with
                ' the fields "FormNo;BookNr".
                sCriteria = "1;" & CStr(nFormNo) & ";1;" & sBookNr
                sFields = "FormNo;BookNr"
                bRet = modSFunctions.FindADORecord(0, 1, dvShow, m_sTable, sFields, sCriteria, "", False)
                If dvShow.Count > 0 Then
                    For nIndex = 0 To dvShow.Count - 1
                        ' Rows that carry a VAT code go to ShowRecord with mode 3, and the others
                        ' with mode 1.
                        If F.Length(Format(dvShow.Item(nIndex).Item("BkgVATCode").ToString, "{0}")) > 0 Then
                            ShowRecord(dvShow, nIndex, 3, False)
                        Else
                            ShowRecord(dvShow, nIndex, 1, False)
                        End If

                        ' Both checks read the account from txt0, so it is filled from the first
                        ' grid row before they run. Setting bBlankRowPresent makes CheckAcct1
                        ' update the first-account fields instead of calling CheckAcct2. Both
                        ' values are reset afterwards.
                        If lKey = 1 Then
                            txt0.Text = grd.Item("Account", 0).Value.ToString
                            bBlankRowPresent = True
                            Me.CheckAcct1(0)
                            Me.CheckCCCO(True)
                            bBlankRowPresent = False
                            txt0.Text = ""
                        End If
                    Next
                End If
            End If

Cleanup:

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works like ShowTemplates, but shows rows from the dvShowUpdate view and only those whose
    ''' FormNo matches the current form number. The local dvShow result only decides whether any
    ''' rows exist.
    ''' </summary>
    Private Sub ShowSingleRec()
        Dim lKey As Integer
        Dim dvShow As DataView = Nothing
        Dim sBookNr As String = String.Empty
        Dim sFields As String
        Dim sCriteria As String
        Dim bRet As Boolean
        Dim nIndex As Short = 0
        Dim nRow As Short
        Dim nWhatForm As Integer

        Try
            ClearEntryForm()

            If nFormNo = 0 Then
                nWhatForm = nFormNo
                sBookNr = F.GVal(frmBookingTemplates.txt2.Text)
            Else
                nWhatForm = nFormNo
                sBookNr = F.GVal(frmRecurringDetails.txt2.Text)
            End If

            If sBookNr <> 0 Then
                sCriteria = "1;" & CStr(nFormNo) & ";1;" & sBookNr
                sFields = "FormNo;BookNr"
                bRet = modSFunctions.FindADORecord(0, 1, dvShowUpdate, m_sTable, sFields, sCriteria, "", False)


                sCriteria = "1;" & CStr(nFormNo) & ";1;" & sBookNr
                sFields = "FormNo;BookNr"
                bRet = modSFunctions.FindADORecord(0, 1, dvShow, m_sTable, sFields, sCriteria, "", False)

                If dvShow.Count > 0 Then
                    For nIndex = 0 To dvShowUpdate.Count - 1
                        If dvShowUpdate.Item(nIndex).Item("FormNo") = nWhatForm Then
                            If F.Length(Format(dvShowUpdate.Item(nIndex).Item("BkgVATCode").ToString, "{0}")) > 0 Then
                                ShowRecord(dvShowUpdate, nIndex, 3, False)
                                nRow = nIndex
                                nIndex += 1
                                If nIndex = dvShowUpdate.Count - 1 Then
                                    Exit For
                                End If
                            Else
                                ShowRecord(dvShowUpdate, nIndex, 1, False)
                            End If

                            Err.Number = 0
                            If Err.Number <> 0 Then
                                Exit For
                            End If
                            If Me.lKey = 1 Then
                                txt0.Text = grd.Item("Account", 0).Value.ToString
                                bBlankRowPresent = True
                                Me.CheckAcct1(0)
                                Me.CheckCCCO(True)
                                bBlankRowPresent = False
                                txt0.Text = ""
                            End If
                        End If
                    Next
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless the cost-center/cost-object feature flag is set. It looks up the account
    ''' in txt0 in "Chart of Accounts" and configures txt8 (cost center) and txt9 (cost object) from
    ''' that account's settings.
    ''' </summary>
    Private Sub CheckCCCO(ByVal bWhatNew As Boolean)
        Dim dvWhat As DataView = Nothing
        Dim sCategory As Short
        Dim sAcct As String
        Dim sCC As String
        Dim bRetCode As Boolean

        Try
            If Not globalvars.g_bCCCOFlag Then Exit Sub

            sAcct = txt0.Text
            bRetCode = modSFunctions.FindADORecord(0, 1, dvWhat, "Chart of Accounts", "Code", "::" & sAcct, "", False)

            ' And evaluates both operands, so dvWhat.Count is read even for an empty account. That
            ' only works if FindADORecord has set dvWhat.
            If sAcct <> "" And dvWhat.Count > 0 Then
                sCategory = CType(F.GVal(Format(dvWhat.Item(0).Item("Category").ToString, "{0}")), Short)
                ' Only category 1 or 2 accounts take cost assignments. Any other category clears
                ' and disables both boxes in the Else branch below.
                If sCategory = 2 Or sCategory = 1 Then
                    ' With bWhatNew True, the account's default cost center is copied into the
                    ' box. With False, the user's existing entry is kept and only its lock state
                    ' is updated.
                    If bWhatNew Then
                        sCC = Format(dvWhat.Item(0).Item("Cost Center").ToString, "{0}")
                    Else
                        sCC = txt8.Text
                    End If

                    If F.Length(sCC) > 0 Then
                        If bWhatNew Then txt8.Text = sCC
                        ' A value is locked only when one exists and the account marks it fixed.
                        ' An empty box always stays editable.
                        If CBool(dvWhat.Item(0).Item("CC Fixed")) = True Then
                            txt8.ReadOnly = True
                        Else
                            txt8.ReadOnly = False
                        End If
                    Else
                        txt8.ReadOnly = False
                    End If
                    ' ReadOnly is switched off before the box is cleared and disabled, so the box
                    ' is marked as not allowed rather than as fixed.
                    If CBool(dvWhat.Item(0).Item("CC Not Allowed")) = True Then
                        txt8.Enabled = False
                        txt8.ReadOnly = False
                        txt8.Text = ""
                    Else
                        txt8.Enabled = True
                        If CBool(dvWhat.Item(0).Item("CC Needed")) = True Then
                            ' The list's Tag records the account's "CC Needed" flag as "-1", or as
                            ' empty when it is not set.
                            lst4.Tag = "-1"
                        Else
                            lst4.Tag = ""
                        End If
                    End If

                    If bWhatNew Then
                        sCC = Format(dvWhat.Item(0).Item("Cost Object").ToString, "{0}")
                    Else
                        sCC = txt9.Text
                    End If
                    If F.Length(sCC) > 0 Then
                        If bWhatNew Then txt9.Text = sCC
                        If CBool(dvWhat.Item(0).Item("CO Fixed")) = True Then
                            txt9.ReadOnly = True
                        Else
                            txt9.ReadOnly = False
                        End If
                    Else
                        txt9.ReadOnly = False
                    End If
                    If CBool(dvWhat.Item(0).Item("CO Not Allowed")) = True Then
                        txt9.Enabled = False
                        txt9.ReadOnly = False
                        txt9.Text = ""
                    Else
                        txt9.Enabled = True
                        If CBool(dvWhat.Item(0).Item("CO Needed")) = True Then
                            lst5.Tag = "-1"
                        Else
                            lst5.Tag = ""
                        End If
                    End If
                Else
                    txt8.Text = ""
                    txt9.Text = ""
                    txt8.Enabled = False
                    txt9.Enabled = False
                    lst4.Tag = ""
                    lst5.Tag = ""
                End If
            Else
                ' With no account text or no matching record, both boxes are editable and neither
                ' is marked as needed.
                txt8.ReadOnly = False
                txt8.Enabled = True
                txt9.ReadOnly = False
                txt9.Enabled = True
                lst4.Tag = ""
                lst5.Tag = ""
            End If
Cleanup:

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Validates the account typed in grp0's TextBox "txt&lt;Index&gt;" against MLG001 by Chanum.
    ''' If valid, it fills the VAT code and the currency state. If not, it resets the first-account
    ''' or second-account state, chosen by bBlankRowPresent.
    ''' </summary>
    Private Sub CheckAcct1(ByVal Index As Short)
        Dim bAcct2Deactivated As Boolean = False
        Dim dvWhat As DataView = Nothing
        Dim sAcctNumber As String
        Dim bAcct2AllowFC As Boolean = False
        Dim bRetCode As Boolean

        Try
            sAcctNumber = CType(Me.Controls("grp0").Controls("txt" & CType(Index, String)), System.Windows.Forms.TextBox).Text

            bRetCode = modSFunctions.FindADORecord(0, 1, dvWhat, "MLG001", "Chanum", "::" & sAcctNumber, "", False)
            If dvWhat.Count > 0 Then
                Try
                    ' A nested Try treats a missing or unreadable flag as False instead of ending
                    ' the whole check.
                    bAcct2Deactivated = g_DataFunctions.GetBoolean(dvWhat(0).Item("Deactivate").ToString)
                Catch ex As Exception
                    bAcct2Deactivated = False
                End Try
                Try
                    bAcct2AllowFC = g_DataFunctions.GetBoolean(dvWhat(0).Item("ChaAllowFC").ToString)
                Catch ex As Exception
                    bAcct2AllowFC = False
                End Try
                If bAcct2Deactivated Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(658), MsgBoxStyle.Exclamation, "")
                    CType(Me.grp0.Controls("txt" & CType(Index, String)), System.Windows.Forms.TextBox).Focus()
                    ' Jumping to Cleanup ends the method, with focus back on the account box.
                    GoTo Cleanup
                End If

                ' The Financial Lite branch repeats the normal path below, but first rejects
                ' accounts that allow foreign currency (message 671).
                If globalvars.bFinancialLite Then
                    If Not bAcct2AllowFC Then
                        ReadAccount()
                        If mnu1_0.Checked And bVATFlag And bUpdateVAT Then
                            ' For example, with bBlankRowPresent True and sAcctVATCode1 "V1", txt7
                            ' gets "V1". Otherwise sAcctVATCode2 is used, even when it is empty.
                            If Len(sAcctVATCode1) > 0 And bBlankRowPresent Then
                                txt7.Text = sAcctVATCode1
                            Else
                                txt7.Text = sAcctVATCode2
                            End If
                            GetVATAmount(1)
                        End If
                        If bAcctValid1 Then
                            FormatForCurr()

                            If bBlankRowPresent Then
                                If bAcctAllowFC1 Then
                                    ' The currency box is free only when the account has no preset
                                    ' currency. A preset code is shown and locked.
                                    If F.Length(sAcctFCCode1) = 0 Then
                                        cbo1.Enabled = True
                                    Else
                                        cbo1.Enabled = False
                                    End If
                                    If F.Length(sAcctFCCode1) <> 0 Then
                                        cbo1.Text = sAcctFCCode1
                                    End If
                                    modGLDeclares.globalVarsGL.bFCFlag = True
                                    Me.GetExchRate()
                                End If
                            Else
                                ' Without the blank-row flag, the second account is checked
                                ' instead.
                                Me.CheckAcct2()
                            End If
                        End If
                    Else ' account doesnt allow FC
                        Beep()
                        MsgBox(g_Messages.ShowMessage(671), MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                        CType(Me.Controls("grp0").Controls("txt" & CType(Index, String)), System.Windows.Forms.TextBox).Focus()
                        GoTo Cleanup
                    End If
                Else ' Not Financial Lite.
                    ReadAccount()
                    If mnu1_0.Checked And bVATFlag And bUpdateVAT Then
                        If Len(sAcctVATCode1) > 0 And bBlankRowPresent Then
                            txt7.Text = sAcctVATCode1
                        Else
                            txt7.Text = sAcctVATCode2
                        End If
                        GetVATAmount(1)
                    End If
                    If bAcctValid1 Then
                        FormatForCurr()

                        If bBlankRowPresent Then
                            If bAcctAllowFC1 Then
                                If F.Length(sAcctFCCode1) = 0 Then
                                    cbo1.Enabled = True
                                Else
                                    cbo1.Enabled = False
                                End If
                                If F.Length(sAcctFCCode1) <> 0 Then
                                    cbo1.Text = sAcctFCCode1
                                End If
                                modGLDeclares.globalVarsGL.bFCFlag = True
                                Me.GetExchRate()
                            End If
                        Else
                            Me.CheckAcct2()
                        End If
                    End If
                End If
            Else
                ' The flag chooses which account's cached state is cleared.
                If bBlankRowPresent Then
                    bAcctValid1 = False
                    bAcctAllowFC1 = False
                    sAcctFCCode1 = ""
                    sAcctNum1 = ""
                Else
                    bAcctValid2 = False
                    bAcctAllowFC2 = False
                    sAcctFCCode2 = ""
                    sAcctNum2 = ""
                End If
                ' An empty account box clears the state without a warning. Only a non-empty
                ' unknown account shows message 359.
                If F.Length(sAcctNumber) > 0 Then
                    Beep()
                    MsgBox(g_Messages.ShowMessage(359), MsgBoxStyle.Exclamation, "")
                    CType(Me.Controls("grp0").Controls("txt" & CType(Index, String)), System.Windows.Forms.TextBox).Focus()
                End If
                ' When neither account is valid, the table is reloaded and the VAT fields are
                ' disabled.
                If Not bAcctValid1 And Not bAcctValid2 Then
                    LoadTable(True, "")
                    EnableVATFields(False)
                End If
            End If
Cleanup:

        Catch ex As Exception

        End Try
    End Sub

End Class
