' Shows the distinct VAT IDs of the non-calculated rows in VAT_ID_swiss, and lets the user either
' edit one in a details dialog or, in select mode, copy the chosen ID back into frmChartAccount.
' Load fills the list, Activated focuses it and picks the default button, and all three buttons go
' through cmd_Click. Select mode is on when lblMode.Tag gives a value above zero. Option Compare
' Text makes the string comparisons here ignore case, so the duplicate check in LoadTable treats
' IDs that differ only in case as the same.
Option Compare Text

Public Class frmVATID

#Region " Values "
    ''' <summary>
    ''' Set while cmd_Click runs an action, so a second click or double-click in that time is
    ''' ignored.
    ''' </summary>
    Private bBusy As Boolean
    Public cmd_shClick As Short
    Public sVatNr As String
#End Region

    Private Sub frmVATID_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try

            ' The select button is shown only in select mode; SetButtonDefaults uses the same
            ' test.
            cmd1.Visible = F.GVal(CStr(lblMode.Tag)) > 0
            If lst.Items.Count > 0 And lst.Enabled = True Then
                lst.Focus()
                ' Selecting the first item when none is selected lets SetEditDelButtons enable the
                ' edit and select buttons.
                If lst.SelectedIndex < 0 Then lst.SelectedIndex = 0
                SetEditDelButtons()
            End If

            SetButtonDefaults()
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Enter triggers select in select mode, otherwise edit when the list has items, and otherwise
    ''' close.
    ''' </summary>
    Private Sub SetButtonDefaults()
        If F.GVal(CStr(lblMode.Tag)) > 0 Then
            Me.AcceptButton = cmd1
        ElseIf lst.Items.Count > 0 Then
            Me.AcceptButton = cmd2
        Else
            Me.AcceptButton = cmd0
        End If
    End Sub


    Private Sub frmVATID_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            LoadTable()
            lblCount.Text = CStr(lst.Items.Count)
            If globalvars.g_bLngFileOK Then ShowLabelsGL(Me)

            ' When the caller leaves cmd_shClick at zero, loading runs the edit path at once;
            ' cmd_Click still checks the access right, and EditData needs a selected item.
            If cmd_shClick = 0 Then cmd_Click(cmd2, e)

        Catch ex As Exception
        End Try

    End Sub

    Private Sub LoadTable()
        'Load the VAT IDs into the list
        Dim nCount As Short
        Dim sSql As String
        Dim tempS As String = String.Empty
        Dim tempQr As DataView = Nothing

        Try

            Dim aSum(10) As Integer

            lst.Items.Clear()               'Empty the list box
            lblCount.Text = ""              'Blank the count
            cmd1.Enabled = False            'and the buttons initially false
            cmd2.Enabled = False

            ' Database type 1 stores the flag as a number and is matched with 0, while other types
            ' use the False literal.
            If g_nDatabaseType = 1 Then
                sSql = "SELECT * FROM VAT_ID_swiss WHERE VATIDCalculatedFix=0 ORDER BY VAT_ID"
            Else
                sSql = "SELECT * FROM VAT_ID_swiss WHERE VATIDCalculatedFix=False ORDER BY VAT_ID "
            End If


            tempQr = BLLDF.ExecuteDataTable(1, sSql).DefaultView

            ' Nothing as an Integer is 0, so the rows are read only when the query returned at
            ' least one.
            If tempQr.Count <> Nothing Then
                Dim tempStr As String
                For nCount = 0 To CShort(tempQr.Count - 1)
                    tempStr = tempS
                    tempS = Format(tempQr.Item(nCount)("VAT_ID").ToString(), "{0}")

                    ' Each ID is compared only with the one before it. The ORDER BY puts
                    ' duplicates next to each other, so each distinct ID is added once; for
                    ' example, CHE1, CHE1, CHE2 gives two items.
                    If tempStr <> tempS Then
                        lst.Items.Add(tempS)
                    End If

                Next nCount
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub lst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.Click
        Try

            Call SetEditDelButtons()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetEditDelButtons()
        'Called whenever an item in the list to be selects or unselected
        Dim nTemp As Short

        Try
            ' nTemp will be TRUE if list is not empty and also has some item selected
            nTemp = If(lst.SelectedIndex >= 0 And lst.Enabled = True, -1, 0)
            cmd1.Enabled = nTemp
            cmd2.Enabled = nTemp

        Catch ex As Exception
        End Try

    End Sub

    Private Sub lst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick
        Try
            cmd_Click(cmd2, e)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd2.Click, cmd1.Click, cmd0.Click
        Dim nBtnID As Short
        Dim sAccessString As String
        Try

            'Common routine for button-click
            nBtnID = F.GVal(CStr(sender.name))

            If bBusy Then
                Exit Sub
            Else
                bBusy = True
                Me.Cursor = Cursors.WaitCursor

                ' The cases 0, 1 and 2 belong to cmd0 (close), cmd1 (select) and cmd2 (edit),
                ' whose number is read from the control name.
                Select Case nBtnID

                    Case 0                      'MUST have this, and change to a BUTTON, to 
                        Me.Close()              'use btnExit DialogResult property
                    Case 1                      'TRUE Select?
                        SelectData()            'Clicked via the TRUE SELECT button
                    Case 2
                        'Set A/C string to check value entered by user
                        sAccessString = "7.80.21.001"
                        If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString()), sAccessString, -1, 0) Then
                            EditData()
                        End If
                End Select

                Me.Cursor = Cursors.Default
                bBusy = False

            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub EditData()
        Dim sVATID As String
        Dim sName As String
        Dim nElem As Integer

        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            nElem = lst.SelectedIndex
            If nElem >= 0 Then
                sName = lst.Text
                sVATID = Trim(sName)
                ' The details dialog opens only when IsItOkayToEnter allows this ID.
                If g_DataEx.IsItOkayToEnter("VAT_ID_swiss", sVATID, bMango) Then
                    ' The ID is handed over through the field before ShowDialog. Disposing the
                    ' form afterwards means the next use of frmVATIDDetails gets a new default
                    ' instance.
                    frmVATIDDetails.m_sVATID = sVATID

                    frmVATIDDetails.ShowDialog()
                    frmVATIDDetails.Dispose()
                End If
            End If

            Me.Cursor = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
        End Try

    End Sub

    Private Sub SelectData()
        Dim nElm As Short
        Dim nRCT11 As Short
        Dim nRCT12 As Short
        Dim sText As String
        Dim sCode As String
        Dim sName As String
        Dim nStrPointer As Short

        Try

            If F.GVal(CStr(lblMode.Tag)) > 0 Then
                nRCT11 = F.GVal(CStr(lblLocation.Tag))
                nRCT12 = F.GVal(lblLocation.Text)
                nElm = lst.SelectedIndex

                If nElm >= 0 Then
                    sText = lst.Text
                    ' Text before the first tab is the code, and up to 30 characters after it are
                    ' the name. With no tab, the whole text is the code and the name is empty; for
                    ' example, "CHE1" followed by a tab and "Acme" gives code CHE1 and name Acme.
                    nStrPointer = InStr(sText, vbTab)
                    If nStrPointer = 0 Then nStrPointer = CShort(Len(sText) + 1)
                    sCode = F.Left(sText, nStrPointer - 1)
                    sName = Mid(sText, nStrPointer + 1, 30)

                    ' Mode "1" writes nothing back. Mode "2" writes to controls named from
                    ' lblLocation; for example, Text 3 and Tag 5 target txt3 and Label15.
                    Select Case lblMode.Tag
                        Case "1"
                        Case "2"

                            frmChartAccount.Controls("txt" & CStr(nRCT12)).Text = sCode
                            frmChartAccount.Controls("Label1" & CStr(nRCT11)).Text = sName

                    End Select
                    ' The form closes after any selection in select mode, whatever the mode value.
                    Me.Close()

                End If
            End If
        Catch ex As Exception
        End Try

    End Sub


End Class
