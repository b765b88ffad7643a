' Registers an Access .mdb file as a company and makes it the default. The browse button fills the
' path and file name boxes and enables the save button. Saving looks the path up in MLB001 and
' inserts a row if none exists. It then stores that row's Cpynum in the profile under Nr0 or Nr1,
' chosen by g_nDatabaseType.
Imports quanoNex
Public Class frmNewCompany

    Private Sub cmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click, cmd1.Click, cmd2.Click
        Dim strFileName As String = String.Empty

        Try
            ' The action comes from the last character of the button's name: cmd2 gives "2", which
            ' becomes 2 and closes the form, while 0 saves and 1 browses.
            Select Case CShort(F.Right(CType(sender, Button).Name.ToString, 1))
                Case 0
                    SaveCompany()
                    ' Close is reached only if SaveCompany returns normally, because an exception
                    ' it rethrows jumps to the Catch below and the form stays open.
                    Me.Close()
                Case 1
                    Fbd0.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                    Fbd0.Filter = "Database files (*.mdb)|*.mdb;*.MDB"
                    Fbd0.FilterIndex = 2
                    Fbd0.RestoreDirectory = True

                    If Fbd0.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' txt0 keeps the full path, which SaveCompany uses as the lookup key, and
                        ' txt1 keeps only the file name, from which the company names are derived.
                        txt0.Text = System.IO.Path.GetFullPath(Fbd0.FileName)
                        txt1.Text = IO.Path.GetFileName(Fbd0.FileName)
                        cmd0.Enabled = True
                    End If
                Case 2
                    Me.Close()
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub SaveCompany()
        Dim datacombo As DataView = Nothing
        Dim newdatacombo As DataView = Nothing
        Dim mSelect As New CreateutField(g_nDatabaseType, globalvars.g_sDateFormat)
        Dim strCpyname = String.Empty
        Dim newCpyNum As String
        Dim strCpyShon = String.Empty
        Dim bolReturn As Boolean
        Dim bolGoNext As Boolean

        Try
            ' Looks up the company by its full path, as frmCompanies.SaveCompany stores it.
            Dim mCpymdb As String = Trim(txt0.Text)
            bolGoNext = FindADORecord(0, 0, datacombo, "MLB001", "Cpymdb", mCpymdb, "", False)

            If datacombo.Count > 0 Then
                newCpyNum = datacombo.Item(0)("Cpynum").ToString
                ' Type 0 writes Nr0 and any other type writes Nr1, so each database type keeps its
                ' own default company number.
                If g_nDatabaseType = 0 Then
                    profile.SaveProfileString("Default Mango", "Nr0", newCpyNum, "")
                Else
                    profile.SaveProfileString("Default Mango", "Nr1", newCpyNum, "")
                End If
            Else
                ' For example, GeneralLedger.mdb gives the name GeneralLedger and the short name
                ' GeneralLed; names of ten characters or fewer are their own short name.
                If UCase(F.Right(txt1.Text, 4)) = ".MDB" Then
                    strCpyname = F.Left(txt1.Text, Len(txt1.Text) - 4)

                    If Len(strCpyname) > 10 Then
                        strCpyShon = F.Left(strCpyname, 10)
                    Else
                        strCpyShon = strCpyname
                    End If
                End If
                mSelect.SetSQLFields("Cpyshon", strCpyShon, 1)
                mSelect.SetSQLFields("Cpyname", strCpyname, 1)
                mSelect.SetSQLFields("Cpymdb", mCpymdb, 1)
                arrField = mSelect.GetSQLFields

                BLLDF.AddData(0, arrField, "MLB001")

                ' Cpynum is not among the fields written, so the new number is read back by path.
                bolReturn = FindADORecord(0, 0, newdatacombo, "MLB001", "Cpymdb", mCpymdb, "", False)

                ' If the read-back finds no row, the profile is left unchanged and no error is
                ' raised.
                If newdatacombo.Count > 0 Then
                    newCpyNum = newdatacombo.Item(0)("Cpynum").ToString
                    If g_nDatabaseType = 0 Then
                        profile.SaveProfileString("Default Mango", "Nr0", newCpyNum, "")
                    Else
                        profile.SaveProfileString("Default Mango", "Nr1", newCpyNum, "")
                    End If
                End If
            End If
        Catch ex As Exception
            ' The message is shown here and the exception is then rethrown, so the caller skips
            ' closing the form.
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        End Try
    End Sub
End Class
