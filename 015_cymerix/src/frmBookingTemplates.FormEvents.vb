' Drives the booking-templates form: loading fills the currency combo, sets the date field inside
' the active or previous calendar year, lists the stored templates and then starts either the add
' or the edit action. All buttons share one handler, cmd_Click, which picks the action from the
' number F.GVal yields for the button's name. The bBusy flag keeps that handler from running twice
' at once. The Add, Edit, Delete and Save actions check the same access code first. Save and
' Cancel pass the same record key to g_DataEx.ExitOpenForms, and that key depends on
' lblOption.Tag.
Option Compare Text

Partial Public Class frmBookingTemplates
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time the form regains focus; if the list has rows but none is selected, it selects
    ''' the first row and enables cmd1, cmd3 and cmd4, which LoadTable left disabled.
    ''' </summary>
    Private Sub frmBookingTemplates_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Try
            ' The same lblMode.Tag test decides the Enter button in SetButtonDefaults and the
            ' double-click action.
            cmd1.Visible = F.GVal(lblMode.Tag) > 0
            If lst.Items.Count > 0 And lst.Enabled Then
                lst.Focus()
                If lst.SelectedIndex < 0 Then
                    lst.SelectedIndex = 0
                    cmd1.Enabled = True
                    cmd3.Enabled = True
                    cmd4.Enabled = True
                End If
            End If
            SetButtonDefaults()
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Chooses the Enter-key button in priority order: Save (cmd6) while Cancel (cmd5) is enabled,
    ''' then cmd1 when lblMode.Tag is above zero, then Edit (cmd3) if the list has rows, otherwise
    ''' Add (cmd2).
    ''' </summary>
    Private Sub SetButtonDefaults()
        Try
            If cmd5.Enabled Then
                Me.AcceptButton = cmd6
            ElseIf F.GVal(lblMode.Tag) > 0 Then
                Me.AcceptButton = cmd1
            ElseIf lst.Items.Count > 0 Then
                Me.AcceptButton = cmd3
            Else
                Me.AcceptButton = cmd2
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmBookingTemplates_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            frmSingleBookingTemp.DisposeCloseForm()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmBookingTemplates_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    End Sub

    ''' <summary>
    ''' The order matters: lists and the date are filled before the count and the labels, and only
    ''' then is Add (cmd_shClick = 0) or Edit started through cmd_Click.
    ''' </summary>
    Private Sub frmBookingTemplates_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            LoadcboTable1()
            InitDates()
            LoadTable()
            ' Set here because LoadTable clears lblCount.
            lblCount.Text = CStr(lst.Items.Count)
            If globalvars.g_bLngFileOK Then ShowLabelsGL(CType(Me, Windows.Forms.Form))
            If cmd_shClick = 0 Then
                cmd_Click(cmd2, e)
            Else
                cmd_Click(cmd3, e)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keeps today's date within the chosen year; if today lies after EndDate, msk0 shows EndDate,
    ''' and if before StartDate, it shows StartDate.
    ''' </summary>
    Private Sub InitDates()
        Try
            Dim CurrentDate, EndDate, StartDate As Date
            CurrentDate = Date.Today
            ' Any nonzero g_nActYearCurrent selects the active year's range, zero the previous
            ' year's.
            If globalVarsGL.g_nActYearCurrent Then
                EndDate = globalVarsGL.g_dActCalEnd
                StartDate = globalVarsGL.g_dActCalStart
            Else
                EndDate = globalVarsGL.g_dPrevCalEnd
                StartDate = globalVarsGL.g_dPrevCalStart
            End If
            If CurrentDate > EndDate Then CurrentDate = EndDate
            If CurrentDate < StartDate Then CurrentDate = StartDate
            msk0.Text = Format(CurrentDate, globalvars.g_sDateFormat)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list as tab-separated Nr, BkgDebit, BkgCredit and BkgText, ordered by Nr. The
    ''' edit and delete buttons are disabled first so that none acts on an old selection.
    ''' </summary>
    Private Sub LoadTable()
        Try
            Dim ApDataView As DataView
            Dim sText As String
            Dim i As Short
            lst.Items.Clear()
            lblCount.Text = ""
            cmd1.Enabled = False
            cmd3.Enabled = False
            cmd4.Enabled = False
            sText = "SELECT [BookingTemplates].* "
            sText = sText & "FROM [BookingTemplates] "
            sText = sText & "Order BY Nr"
            ApDataView = BLLDF.ExecuteDataTable(1, sText).DefaultView
            ' An empty table leaves the list and count blank.
            If ApDataView.Count = 0 Then Exit Sub
            ' i is a Short, so more than 32767 rows raise an overflow that the empty Catch
            ' swallows, leaving the list partly filled.
            For i = 0 To ApDataView.Count - 1
                sText = Format(ApDataView(i)!Nr.ToString, "{0}")
                sText = sText & vbTab & Format(ApDataView(i)!BkgDebit.ToString, "{0}")
                sText = sText & vbTab & Format(ApDataView(i)!BkgCredit.ToString, "{0}")
                sText = sText & vbTab & Format(ApDataView(i)!BkgText.ToString, "{0}")
                lst.Items.Add(sText)
            Next i
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LoadcboTable1()
        Try
            Dim ApDataView As DataView = Nothing
            Dim bRecs As Boolean
            Dim sText As String
            Dim i As Short
            cbo0.Items.Clear()
            ' The blank first entry lets the currency be left empty.
            cbo0.Items.Add("")
            bRecs = FindADORecord(0, 0, ApDataView, "Currencies")
            ' If FindADORecord leaves ApDataView as Nothing, this throws and the company currency
            ' is not preselected.
            If ApDataView.Count <> 0 Then
                For i = 0 To ApDataView.Count - 1
                    sText = Format(ApDataView(i)!Currency.ToString(), "{0}")
                    cbo0.Items.Add(sText)
                Next i
            End If
            cbo0.Text = globalvars.g_sCompanyCurrency
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lst_Click(sender As Object, e As EventArgs) Handles lst.Click
        Try
            SetEditDelButtons()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetEditDelButtons()
        Try
            Dim MyValue As Integer
            ' CInt(True) is -1 and CInt(False) is 0, so the three buttons are enabled only when a
            ' row is selected and the list is enabled.
            MyValue = CInt(lst.SelectedIndex >= 0 And lst.Enabled)
            cmd1.Enabled = MyValue
            cmd3.Enabled = MyValue
            cmd4.Enabled = MyValue
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lst_DoubleClick(sender As Object, e As EventArgs) Handles lst.DoubleClick
        Try
            If F.GVal(lblMode.Tag) > 0 Then cmd_Click(cmd1, e) Else cmd_Click(cmd3, e)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Load calls this handler directly. The bBusy flag makes a second call return at once while
    ''' one is still running. Both the normal path and the Catch reset bBusy and the cursor; the
    ''' Catch also reports the error.
    ''' </summary>
    Private Sub cmd_Click(sender As Object, e As EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click, cmd3.Click, _
                                                                    cmd4.Click, cmd5.Click, cmd6.Click
        Try
            If bBusy Then Exit Sub
            bBusy = True
            Dim MsgStyle, Answer As Short
            Dim sAccess As String
            Dim b_Ans As Boolean

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Dim Index As String = F.GVal(sender.name)
            Select Case Index
                Case CStr(0)    ' Close Form
                    Me.Close()
                Case CStr(1)
                Case CStr(2)    ' Add
                    sAccess = "7.82.01.000"
                    ' Without the right, or if IsItOkayToEnter refuses the "-2" key, the form
                    ' closes instead of just blocking the add.
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sAccess, 0, 0) Then
                        b_Ans = g_DataEx.IsItOkayToEnter("BookingTemplates", "-2", bMango)
                        If b_Ans Then
                            AddData()
                        Else
                            Me.Close()
                        End If
                    Else
                        Me.Close()
                    End If

                Case CStr(3)    ' Edit/Split
                    sAccess = "7.82.01.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sAccess, 0, 0) Then
                        ' chkEditSplit is checked before EditData runs.
                        chkEditSplit.Checked = True
                        EditData()
                    Else
                        Me.Close()
                    End If

                Case CStr(4)    ' Delete
                    sAccess = "7.82.01.000"
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sAccess, 0, 0) Then
                        ' DefaultButton2 makes No the default, so pressing Enter does not delete.
                        MsgStyle = MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2
                        Beep()
                        Answer = MsgBox(g_Messages.ShowMessage(6), MsgStyle, globalvars.g_sAppTitle)
                        If Answer = MsgBoxResult.Yes Then DelData()
                    Else
                        Me.Close()
                    End If

                Case CStr(5)    ' Cancel
                    globalVarsGL.bFCFlag = False
                    ' In option "1" the key "-2" is used, the same one Add entered with; otherwise
                    ' it is sRecord, matching SaveData.
                    If lblOption.Tag = "1" Then
                        bFlag = g_DataEx.ExitOpenForms("BookingTemplates", "-2", "")
                    Else
                        bFlag = g_DataEx.ExitOpenForms("BookingTemplates", sRecord, "")
                    End If
                    ' More than one grid row leads to CancelTable, plus Set2Grid when nRow is 0;
                    ' otherwise NewTable is called.
                    If frmTablesList.grd.RowCount > 1 Then
                        ClickFunction("CancelTable")
                        If nRow = 0 Then Set2Grid()
                    Else
                        ClickFunction("NewTable")
                    End If
                    Me.Close()

                Case CStr(6)    ' Save
                    sAccess = "7.82.01.000"
                    ' Without the right nothing happens here, unlike the other branches, which
                    ' close the form.
                    If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sAccess, 0, 0) Then SaveData()
            End Select

            Me.Cursor = System.Windows.Forms.Cursors.Default
            bBusy = False
        Catch ex As Exception
            bBusy = False
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Saves only after ValidateData passes, then calls ExitOpenForms with the same key choice as
    ''' Cancel. In option "1" it also clears the form and re-enables pnl for the next entry.
    ''' </summary>
    Private Sub SaveData()
        Try
            If ValidateData() Then
                SaveData1()
                If lblOption.Tag = "1" Then
                    bFlag = g_DataEx.ExitOpenForms("BookingTemplates", "-2", "")
                    ClearForm2()
                    pnl.Enabled = True
                Else
                    bFlag = g_DataEx.ExitOpenForms("BookingTemplates", sRecord, "")
                End If
                txt0.Focus()
                Set2Grid()
            End If
            ' The count is refreshed even when validation fails.
            lblCount.Text = CStr(lst.Items.Count)
        Catch ex As Exception
        End Try
    End Sub

End Class
