' Shows one record from either the MLGATC or the MLGATCtype table and saves it as an insert or an
' update. The choice of table depends on sWhatForm ("cmd741" or "cmd742"), the record key is sNr,
' and sWhatStatus picks insert or update. Load reads these public fields through LoadTable, so a
' caller sets them before showing the form. Any edit enables Save, which runs ValidateText, then
' SaveData1, then Set2Grid to refresh and select a row in frmTablesList, then ClearData to empty
' the fields for the next entry. Option Compare Text makes every string comparison here
' case-insensitive, including the mode and status checks.
Option Compare Text

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports inntact.DataAccess

Imports System.Threading

Imports System.ComponentModel

Public Class frmATCDetails

    ' Class level variables
    Private bBusy As Boolean            ' True when the Form or a background thread is updating the Form controls...
    Private sRecord As String           ' Hook to a specific record using TAG
    Private bFlag As Boolean
    ''' <summary>
    ''' Key of the record to load and, in Edit mode, the original key used in the update's WHERE
    ''' clause.
    ''' </summary>
    Public sNr As String
    ''' <summary>
    ''' Grid row selected after a save; a caller's value is kept only in Edit mode, otherwise
    ''' Set2Grid overwrites it.
    ''' </summary>
    Public nRow As Integer
    Private bBackKey As Boolean
    ''' <summary>
    ''' Mode switch: "cmd741" uses txt0 to txt5 and MLGATC, "cmd742" uses txt6 to txt8 and
    ''' MLGATCtype; any other value loads nothing and fails validation.
    ''' </summary>
    Public sWhatForm As String
    ''' <summary>
    ''' "Edit" makes SaveData1 update the row keyed by sNr and makes Set2Grid close the form; any
    ''' other value inserts.
    ''' </summary>
    Public sWhatStatus As String

    Private Sub frmATCDetails_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.Escape Then Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmATCDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)
            LoadTable()
            ' Only this height is set here; when pnl1 is hidden the form keeps its designed
            ' height.
            If Me.pnl1.Visible = True Then Me.Height = 167
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LoadTable()

        Dim dv As DataView = Nothing
        Dim sSQL As String

        Try
            If sWhatForm = "cmd741" Then
                sSQL = "SELECT * "
                sSQL = sSQL & "FROM [MLGATC] "

                ' Single quotes in the key are doubled so they stay literal inside the SQL string,
                ' e.g. O'B becomes 'O''B'.
                sSQL = sSQL & "Where [ATC] = '" & Replace(sNr, "'", "''") & "' "

                dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                ' Only the first matching row is used; with no match the text boxes keep whatever
                ' they held.
                If dv.Count <> 0 Then
                    txt0.Text = dv(0)("ATC").ToString
                    txt1.Text = dv(0)("TaxTypeCode").ToString
                    ' The caption beside the tax type code is taken from RetMLGATCtype for the
                    ' code just loaded.
                    lkpInfo1.Text = RetMLGATCtype(txt1.Text, 1)
                    txt2.Text = dv(0)("ATCTaxRate").ToString
                    txt3.Text = dv(0)("ATCAccount").ToString
                    txt4.Text = dv(0)("ATCHistoryRates").ToString
                    txt5.Text = dv(0)("ATCnature").ToString
                End If
            ElseIf sWhatForm = "cmd742" Then
                sSQL = "SELECT * "
                sSQL = sSQL & "FROM [MLGATCtype] "

                sSQL = sSQL & "Where [TaxTypeCode] = '" & Replace(sNr, "'", "''") & "' "

                dv = BLLDF.ExecuteDataTable(1, sSQL).DefaultView
                If dv.Count <> 0 Then
                    txt6.Text = dv(0)("TaxTypeCode").ToString
                    txt7.Text = dv(0)("ATC").ToString
                    txt8.Text = dv(0)("TypeOfTax").ToString
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Click, txt1.Click, txt2.Click, txt3.Click, txt4.Click, txt5.Click, txt6.Click, txt7.Click, txt8.Click

        Dim sSelText As String
        Dim oText As TextBox = DirectCast(sender, TextBox)

        Try
            ' If the user has already highlighted something, leave it be, otherwise select the whole text.
            If Not bSelect Then
                sSelText = oText.SelectedText
                If sSelText.Trim.Length = 0 Then
                    oText.SelectAll()
                    bSelect = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.GotFocus, txt1.GotFocus, txt2.GotFocus, txt3.GotFocus, txt4.GotFocus, txt5.GotFocus, txt6.GotFocus, txt7.GotFocus, txt8.GotFocus

        Try
            Dim oText As TextBox = DirectCast(sender, TextBox)
            oText.SelectAll()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt0.KeyPress, txt1.KeyPress, txt2.KeyPress, txt3.KeyPress, txt4.KeyPress, txt5.KeyPress, txt6.KeyPress, txt7.KeyPress, txt8.KeyPress

        Try
            ' Does the Textbox have a TAG, has a valid key been pressed ?
            If F.Length(sender.Tag) > 0 And Asc(e.KeyChar) >= 32 Then
                ' Ensure the value entered is valid.
                e.KeyChar = F.EditKeyPressControl(sender, e.KeyChar)
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.Leave, txt1.Leave, txt2.Leave, txt3.Leave, txt4.Leave, txt5.Leave, txt6.Leave, txt7.Leave, txt8.Leave

        Try
            bSelect = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.TextChanged, txt1.TextChanged, txt2.TextChanged, txt3.TextChanged, txt4.TextChanged, txt5.TextChanged, txt6.TextChanged, txt7.TextChanged, txt8.TextChanged

        Try
            ' Fires for programmatic changes too, so filling fields in LoadTable or blanking them
            ' in ClearData also enables Save.
            cmd1.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lkp0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lkp0.Click, lkp1.Click

        Dim bFound As Boolean
        Dim sAccount As String = String.Empty
        Dim sSelectedCode As String = String.Empty

        Try
            Select Case F.GVal(sender.name)
                Case 0
                    Debug.Print("lkp0")
                    sSelectedCode = txt1.Text

                    ' The lookup dialog is set up through its default instance before ShowDialog,
                    ' so the current code can be preselected.
                    frmLookUpATC.m_sTable = "MLGATCtype"
                    frmLookUpATC.sSelectedCode = txt1.Text
                    frmLookUpATC.ShowData()
                    frmLookUpATC.ShowDialog()

                    txt1.Text = frmLookUpATC.sSelectedCode
                    ' An empty result while a code was already present is treated as no choice,
                    ' and the previous code is restored.
                    If sSelectedCode <> "" And txt1.Text = "" Then
                        txt1.Text = sSelectedCode
                    End If
                    lkpInfo1.Text = RetMLGATCtype(txt1.Text, 1)

                    ' Disposing the default instance means the next lookup gets a fresh dialog
                    ' rather than the old state.
                    frmLookUpATC.Dispose()

                Case 1

                    sAccount = LookUpAccounts(txt3.Text, "4321", Trim(CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency), 3)
                    ' The account box and its caption lkpInfo0 are updated only when the lookup
                    ' returned a non-empty account.
                    If sAccount <> "" Then
                        bFound = ShowAccountNr(txt3, lkpInfo0, sAccount, True, "", CType(globalvars, ixleNia.innDatabase).g_sCompanyCurrency, 3)
                    End If
            End Select

        Catch ex As Exception

        End Try

    End Sub


    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
        ' Closes the Form or saves the data

        Dim nCmd As Short = CShort(F.GVal(sender.name))

        Try
            Select Case nCmd
                Case 0              ' Cancel
                    Me.Close()

                Case 1              ' Save
                    SaveData()

            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub SaveData()
        Try
            ' Each step runs only if the previous one succeeded, so a failed validation or save
            ' leaves the user's input in place.
            If ValidateText() = True Then
                If SaveData1() Then
                    ' Set2Grid runs before ClearData; in Add mode the form stays open with empty
                    ' fields ready for another record.
                    Set2Grid()
                    ClearData()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ClearData()

        Try
            If sWhatForm = "cmd741" Then
                txt0.Text = ""
                txt1.Text = ""
                txt2.Text = ""
                txt3.Text = ""
                txt4.Text = ""
                txt5.Text = ""
                ' Both lookup captions are cleared too, so no stale account or type text stays
                ' beside the empty boxes.
                lkpInfo0.Text = ""
                lkpInfo1.Text = ""
                txt0.Focus()
            ElseIf sWhatForm = "cmd742" Then
                txt6.Text = ""
                txt7.Text = ""
                txt8.Text = ""
                txt6.Focus()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Set2Grid()
        Try
            ' The list is reloaded first so the newly saved row exists before a row is selected.
            frmTablesList.ShowData()

            ' For a new record the selected row is the second-to-last, e.g. 10 rows gives index 8.
            If sWhatStatus <> "Edit" Then nRow = frmTablesList.grd.RowCount - 2

            frmTablesList.grd.Rows(nRow).Selected = True
            ' Cell index 1, the second column, is selected as well as the whole row.
            frmTablesList.grd.Rows(nRow).Cells(1).Selected = True

            If sWhatStatus = "Edit" Then
                Me.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when the record was not stored; the error has then been shown.
    ''' </summary>
    Private Function SaveData1() As Boolean

        Dim ErrRecord As ErrorStruct
        Dim dv As DataView = Nothing
        Dim sMess As String
        Dim nCount As Short
        ' Collects column name, value and a type flag; the tax rate is the only column passed with
        ' flag 0.
        Dim fld As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        Dim bFound As Boolean
        Dim bFound1 As Boolean

        Try
            If sWhatForm = "cmd741" Then

                ' Key and type code are trimmed and upper-cased before storing, while the other
                ' text is only trimmed.
                fld.SetSQLFields("ATC", Trim(txt0.Text.ToUpper), 1)
                fld.SetSQLFields("ATCnature", Trim(txt5.Text), 1)
                fld.SetSQLFields("TaxTypeCode", Trim(txt1.Text.ToUpper), 1)
                fld.SetSQLFields("ATCTaxRate", Trim(txt2.Text), 0)
                fld.SetSQLFields("ATCAccount", Trim(txt3.Text), 1)
                fld.SetSQLFields("ATCHistoryRates", Trim(txt4.Text), 1)
                If sWhatStatus <> "Edit" Then

                    arrField = fld.GetSQLFields()
                    BLLDF.AddData(1, arrField, "MLGATC")
                Else
                    ' Fills dv with the row for the original key so an edit of a row that no
                    ' longer exists becomes an insert instead.
                    bFound = FindADORecord(0, 1, dv, "MLGATC", "ATC", "::" & sNr, "", False)

                    If dv.Count <> 0 Then
                        arrField = fld.GetSQLFields()
                        ' arrWhere is reset and then grown to one element, so no condition from an
                        ' earlier save carries over.
                        arrWhere = Nothing
                        nCount = 0

                        ReDim Preserve arrWhere(nCount)
                        arrWhere(nCount).Name = "ATC"
                        ' The WHERE clause uses the original key sNr while the SET list holds the
                        ' new ATC, so editing can rename the key.
                        arrWhere(nCount).Value = " = '" & Replace(sNr, "'", "''") & "'"

                        BLLDF.UpdateData(1, arrField, "MLGATC", arrWhere)
                    Else
                        arrField = fld.GetSQLFields()
                        BLLDF.AddData(1, arrField, "MLGATC")
                    End If

                End If
            ElseIf sWhatForm = "cmd742" Then

                fld.SetSQLFields("TaxTypeCode", Trim(txt6.Text.ToUpper), 1)
                fld.SetSQLFields("TypeOfTax", Trim(txt8.Text), 1)
                fld.SetSQLFields("ATC", Trim(txt7.Text.ToUpper), 1)

                If sWhatStatus <> "Edit" Then

                    arrField = fld.GetSQLFields()

                    BLLDF.AddData(1, arrField, "MLGATCtype")
                Else
                    ' Same flow as the MLGATC branch: look up the original TaxTypeCode, update if
                    ' found, otherwise insert.
                    bFound1 = FindADORecord(0, 1, dv, "MLGATCtype", "TaxTypeCode", "::" & sNr, "", False)

                    If dv.Count <> 0 Then
                        arrField = fld.GetSQLFields()
                        arrWhere = Nothing
                        nCount = 0

                        ReDim Preserve arrWhere(nCount)
                        arrWhere(nCount).Name = "TaxTypeCode"
                        arrWhere(nCount).Value = " = '" & Replace(sNr, "'", "''") & "'"

                        BLLDF.UpdateData(1, arrField, "MLGATCtype", arrWhere)
                    Else
                        arrField = fld.GetSQLFields()
                        BLLDF.AddData(1, arrField, "MLGATCtype")
                    End If

                End If
            End If
        Catch ex As Exception
            ErrRecord.nErrorCode = Err.Number
            ErrRecord.sErrorMess = Err.Description
            ' When ShowErrors returns 1 nothing more is shown; any other result adds message 1
            ' from g_Messages.
            Select Case ShowErrors(ErrRecord)
                Case 1
                Case Else
                    sMess = g_Messages.ShowMessage(1)
                    MsgBox(sMess, MsgBoxStyle.Information, "")
            End Select
            ' False stops SaveData from refreshing the grid and clearing the fields.
            Return False
        End Try
        Return True

    End Function

    Private Function ValidateText() As Boolean

        Dim bGo As Boolean
        Dim nIndex As Short
        Dim i As Short

        Try

            If sWhatForm = "cmd741" Then
                ' Only indexes 0, 2 and 3 match a Case, so txt0, txt2 and txt3 are the required
                ' fields. Indexes 1, 4 and 5 keep the previous bGo. Example: txt0 "A1" and txt2
                ' blank gives True at 0, unchanged at 1, and False at 2, so the loop exits with
                ' nIndex 2.
                For i = 0 To 5

                    Select Case i

                        Case 0
                            txt0.ForeColor = Color.Black
                            bGo = (Trim(txt0.Text) <> "")
                            nIndex = i
                        Case 2
                            txt2.ForeColor = Color.Black
                            bGo = (Trim(txt2.Text) <> "")
                            nIndex = i
                        Case 3
                            txt3.ForeColor = Color.Black
                            bGo = (Trim(txt3.Text) <> "")
                            nIndex = i
                    End Select

                    ' Stops at the first empty required field so nIndex names the box that gets
                    ' focus and turns red below.
                    If Not bGo Then Exit For
                Next i
            ElseIf sWhatForm = "cmd742" Then
                ' TaxTypeCode in txt6 and ATC in txt7 are required; TypeOfTax in txt8 may be
                ' empty.
                For i = 0 To 1

                    Select Case i

                        Case 0
                            txt6.ForeColor = Color.Black
                            bGo = (Trim(txt6.Text) <> "")
                            nIndex = i
                        Case 1
                            txt7.ForeColor = Color.Black
                            bGo = (Trim(txt7.Text) <> "")
                            nIndex = i
                    End Select

                    If Not bGo Then Exit For
                Next i
            End If

            ' bGo starts False, so an unrecognised sWhatForm also ends up here and nothing is
            ' saved.
            If Not bGo Then
                Beep()
                MsgBox(g_Messages.ShowMessage(319), MsgBoxStyle.Exclamation, Me.Text)
                If sWhatForm = "cmd741" Then
                    ' Focus the cursor back on the TextBox, highlight the text
                    Select Case nIndex
                        Case 0
                            txt0.Focus()
                            txt0.ForeColor = Color.Red
                        Case 2
                            txt2.Focus()
                            txt2.ForeColor = Color.Red
                        Case 3
                            txt3.Focus()
                            txt3.ForeColor = Color.Red
                    End Select
                Else
                    If sWhatForm = "cmd742" Then
                        Select Case nIndex
                            Case 0
                                txt6.Focus()
                                txt6.ForeColor = Color.Red
                            Case 1
                                txt7.Focus()
                                txt7.ForeColor = Color.Red
                        End Select
                    End If
                End If
            End If
            ' An exception before this line makes the function return its default, False, so the
            ' save is skipped.
            Return bGo

        Catch ex As Exception
        End Try
    End Function

End Class
