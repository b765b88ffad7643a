''' <summary>
''' Shows the details of the currently selected company and closes when OK is clicked. On load, the
''' form first passes itself to a shared labelling routine. ShowData then looks up the company's row
''' in table MLB001 by its Cpynum and copies that row's fields into the info controls. Every handler
''' has an empty Catch, so any error is silently dropped.
''' </summary>
Public Class frmCompanyInfo

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Try

            ' Closing is the only action, because the form only displays values and saves nothing.
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            modSFunctions.ShowLabels(Me)

            ShowData()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ShowData()
        Dim CDCrit As Boolean
        Dim adoMTable As New DataView
        Dim AddressCaption As String

        Try

            ' The global selected company number is converted to Integer and then to String to
            ' form the key for the Cpynum column. If globalvars is not an innDatabase, the cast
            ' throws and the empty Catch absorbs it.
            CDCrit = FindADORecord( _
                        ADOQueryType.OR4ID, _
                        DatabaseFunctionBL.DB_MAIN, _
                        adoMTable, _
                        "MLB001", _
                        "Cpynum", _
                        CStr(CInt(CType(globalvars, ixleNia.innDatabase).g_lSelectedCompanyNr)), _
                        "", _
                        False _
                                     )

            ' Only the first matching row is used. When nothing matches, every field keeps its
            ' previous text.
            If adoMTable.Count > 0 Then

                info0.Text = adoMTable(0)("Cpyname").ToString 'Company Name

                info1.Text = adoMTable(0)("Cpyaddr1").ToString 'Address 1
                info2.Text = adoMTable(0)("Cpyaddr2").ToString ' Address 2
                info3.Text = adoMTable(0)("Cpyaddr3").ToString ' Address 3
                info4.Text = adoMTable(0)("Cpyaddr4").ToString ' Address 4

                ' Zip and place are each appended after a comma, but only when not blank. For
                ' example, "NL", "1234" and "Town" give "NL, 1234, Town", while a blank zip gives
                ' "NL, Town".
                AddressCaption = adoMTable(0)("Cpycount").ToString

                If Trim(adoMTable(0)("Cpyzipc").ToString) <> "" Then
                    AddressCaption = AddressCaption & ", " & adoMTable(0)("Cpyzipc").ToString
                End If
                If Trim(adoMTable(0)("Cpyplace").ToString) <> "" Then
                    AddressCaption = AddressCaption & ", " & adoMTable(0)("Cpyplace").ToString
                End If

                info4A.Text = AddressCaption ' Address 4A

                info5.Text = adoMTable(0)("Cpyphone").ToString ' Phone Nr.
                info6.Text = adoMTable(0)("Cpyfax").ToString ' Fax Nr.
                info7.Text = adoMTable(0)("Cpytelex").ToString ' Telex Nr.
                info8.Text = adoMTable(0)("Cpycellu").ToString ' Cell-Phone Nr.
                info9.Text = adoMTable(0)("Cpypager").ToString ' Pager Nr.
                info10.Text = adoMTable(0)("Cpycomm1").ToString ' Comment 1
                info11.Text = adoMTable(0)("Cpycomm2").ToString ' Comment 2
                info12.Text = adoMTable(0)("Cpycomm3").ToString ' Comment 3
                info13.Text = adoMTable(0)("Cpycomm4").ToString ' Comment 4
            End If

        Catch ex As Exception

        End Try
    End Sub
End Class
