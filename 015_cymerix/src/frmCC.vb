' Lists the chart-of-accounts rows with Category 3 and Kind 4 as "Code<tab>Description" lines and
' copies the chosen code into a text box on another form. Load fills the list, and Activated
' focuses it and preselects the first row. Double-clicking a row or pressing cmd1 goes through
' cmd_Click, which calls SelectData, while cmd0 only closes the form. lblMode.Tag picks which
' target form receives the code, and lblLocation's Tag and Text pick the target controls. Option
' Compare Text makes the string comparisons and InStr below case-insensitive.
Option Compare Text

Public Class frmCC


#Region "Properties"

    ''' <summary>
    ''' Set while cmd_Click runs so that a second click, such as a double-click arriving during
    ''' SelectData, is ignored.
    ''' </summary>
    Private bBusy As Boolean


#End Region

#Region "Form"
    '070718 Create new
    Private Sub frmCC_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try

            ' The select button is shown only when F.GVal of the mode tag is above zero, the same
            ' test SelectData applies.
            cmd1.Visible = F.GVal(lblMode.Tag) > 0
            If lst.Items.Count > 0 And lst.Enabled Then
                lst.Focus()
                If lst.SelectedIndex < 0 Then
                    ' Setting the index raises SelectedIndexChanged, which enables cmd1 for this
                    ' first row.
                    lst.SelectedIndex = 0
                End If
            End If
            Me.Cursor = Cursors.Default

        Catch ex As Exception
        End Try
    End Sub
    '070718 Create new
    Private Sub frmCC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            LoadTable()
            ' Set after LoadTable because LoadTable blanks the label, so an empty result shows 0.
            lblCount.Text = lst.Items.Count

            If globalvars.g_bLngFileOK Then
                ShowLabelsGL(Me)
            End If

        Catch ex As Exception
        End Try
    End Sub
    '070718 ListCostCenter
    Private Sub LoadTable()
        Dim oView As DataView = Nothing
        Dim tIndex As Int16
        Dim sSQL As String
        Dim sItem As String
        Try
            lst.Items.Clear()
            lblCount.Text = ""
            ' Stays disabled until a row is selected; see SetEditDelButtons.
            cmd1.Enabled = False

            sSQL = "SELECT [Chart of Accounts].Nr, [Chart of Accounts].Code, [Chart of Accounts].Description From [Chart of Accounts] WHERE ((([Chart of Accounts].Category)=3) AND (([Chart of Accounts].Kind)=4));"

            oView = BLLDF.ExecuteDataTable(DatabaseFunctionBL.DB_COMPANY, sSQL).DefaultView

            If oView.Count <> 0 Then
                For tIndex = 0 To oView.Count - 1
                    sItem = Format(oView.Item(tIndex)("Code").ToString, "{0}")
                    sItem = sItem & vbTab & Format(oView.Item(tIndex)("Description").ToString, "{0}")
                    lst.Items.Add(sItem)
                Next tIndex
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
    '070718 Listbox handlers
    Private Sub lst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.Click
        Try
            SetEditDelButtons()
        Catch ex As Exception
        End Try
    End Sub
    '070718 Set enabled for buttons
    Private Sub SetEditDelButtons()
        Try
            cmd1.Enabled = lst.SelectedIndex >= 0 And lst.Enabled
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        Try
            cmd_Click(cmd1, e)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click
        Try
            Dim sBut As String

            ' The flag is reset on both the normal and the exception path, so a failed selection
            ' does not block later clicks.
            If bBusy Then Exit Sub
            bBusy = True
            Me.Cursor = Cursors.WaitCursor

            ' The button is told apart by the value F.GVal returns for its name, compared as "0"
            ' or "1".
            sBut = F.GVal(sender.name)
            If sBut = CStr(0) Then
                Me.Close()
            ElseIf sBut = CStr(1) Then
                SelectData()
            End If

            Me.Cursor = Cursors.Default
            bBusy = False

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            bBusy = False
        End Try
    End Sub

    Private Sub SelectData()
        Dim tIndex As Int16
        Dim tLocation As Int16
        Dim tIsString As Int16
        Dim sData As String
        Dim sNumber As String
        Dim sDescription As String
        Dim iPos As Int16
        Try

            If F.GVal(lblMode.Tag) > 0 Then

                tLocation = F.GVal(lblLocation.Tag)
                tIsString = F.GVal(lblLocation.Text)
                tIndex = lst.SelectedIndex
                If tIndex >= 0 Then
                    sData = lst.Text
                    ' For "4000<tab>Sales" iPos is 5, so 4 is the length passed for the code, and
                    ' Mid from position 6 gives "Sales", cut to at most 30 characters.
                    iPos = InStr(sData, vbTab)
                    sNumber = F.Left(sData, iPos - 1)
                    sDescription = Mid(sData, iPos + 1, 30)
                    ' Only mode "1" also fills a label, for example "Label15" when tLocation is 5;
                    ' any mode value that passed the test above still closes the form, even when
                    ' no case matches.
                    Select Case lblMode.Tag

                        Case "1"
                            frmChartAccount.Controls("txt" & tIsString).Text = sNumber
                            frmChartAccount.Controls("Label1" & tLocation).Text = sDescription
                        Case "2"
                            frmRecurringDetails.Controls("pnl").Controls("txt" & tIsString).Text = sNumber
                        Case "3"
                            frmBookingTemplates.Controls("pnl").Controls("txt" & tIsString).Text = sNumber
                    End Select
                    Me.Close()
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

 
#End Region

  
    ''' <summary>
    ''' Keyboard moves reach this handler as well as clicks, so cmd1's state follows the selection.
    ''' </summary>
    Private Sub lst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
        Try
            SetEditDelButtons()
        Catch ex As Exception
        End Try
    End Sub
End Class
