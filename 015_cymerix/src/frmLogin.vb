''' <summary>
''' Collects database credentials and decides how the application will log in. On load the Windows
''' option is selected, the name and password fields are disabled and the name is prefilled from the
''' one saved after the last accepted standard login; the two option handlers switch those fields on
''' and off. OK with the standard option stores the trimmed name and password in globalvars, reads
''' the database path and server from the profile, opens connection 2 through BLLDF and accepts the
''' login only if table MLB001 is then found. Either accepted path sets frmAboutM.PictureBox1.Tag to
''' "OK" and disposes the form, while Cancel ends the program.
''' </summary>
Public Class frmLogin
    Public bOK As Boolean = False

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Dim bstatus As Boolean
        Dim sDBPath As String
        Dim sDBName As String

        Try
            If opt1.Checked = True Then
                If Len(Me.txt0.Text) <> 0 And Len(Me.txt1.Text) <> 0 Then
                    globalvars.g_sLoginName = Trim(Me.txt0.Text)
                    globalvars.g_sPassword = Trim(Me.txt1.Text)
                    globalvars.g_bWindowsAuthentication = False

                    sDBPath = profile.ReadProfileString("General", "sMainMDB3", "")

                    ' When g_nDatabaseType is 0, sDBPath stays the full profile path and g_sServer
                    ' keeps whatever value it already held.
                    If g_nDatabaseType = 0 Then
                    Else
                        sDBName = F.GetFilename(sDBPath)
                        ' Drops the last four characters of the file name, so "Ledger.mdb" becomes
                        ' "Ledger".
                        sDBPath = F.Left(sDBName, Len(sDBName) - 4)
                        globalvars.g_sServer = profile.ReadProfileString("inntact Database Settings", "Server", "")
                        globalVarsGL.g_bStandardLogin = True

                    End If

                    ' The InitDB result is overwritten at once, so acceptance rests only on the
                    ' table check that follows.
                    bstatus = BLLDF.InitDB(2, Factory, globalvars.g_sServer, sDBPath, globalvars.g_sLoginName, globalvars.g_sPassword, globalvars.g_bWindowsAuthentication)

                    bstatus = BLLDF.TableExists(2, "MLB001")
                    ' On failure the password is selected and focused so it can be retyped, and
                    ' the form stays open.
                    If bstatus = False Then
                        Beep()
                        MsgBox(g_Messages.ShowMessage(285), vbInformation, globalvars.g_sAppTitle)
                        txt1.SelectionStart = 0
                        txt1.SelectionLength = txt1.Text.Length
                        txt1.Focus()
                        Exit Sub
                    End If

                    frmAboutM.PictureBox1.Tag = "OK"
                    ' The login name is saved only after the table check passes, so the next load
                    ' prefills a name that worked.
                    profile.SaveProfileString("inntact Database Settings", "LoginName", globalvars.g_sLoginName, "")
                    Me.Dispose()

                Else
                    Beep()
                    MsgBox(g_Messages.ShowMessage(285), vbInformation, globalvars.g_sAppTitle)
                    txt0.SelectionStart = 0
                    txt0.SelectionLength = txt0.Text.Length
                    txt0.Focus()
                    Exit Sub
                End If
            Else
                ' This path only sets the flag; it opens no connection and checks no table here.
                globalvars.g_bWindowsAuthentication = True
                frmAboutM.PictureBox1.Tag = "OK"
                Me.Dispose()

            End If

        Catch ex As System.Exception
            MsgBox(ex.Message, vbCritical, globalvars.g_sAppTitle)
        End Try

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click

        Try
            F = Nothing
            BLLDF = Nothing

            End

        Catch ex As System.Exception

        End Try

    End Sub

   
    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ShowLabels(Me)

            ' Checking opt0 also raises opt0_CheckedChanged, which disables the same controls.
            Me.opt0.Checked = True
            If opt0.Checked = True Then
                Me.lbl0.Enabled = False
                Me.lbl1.Enabled = False
                Me.txt0.Enabled = False
                Me.txt1.Enabled = False
            End If

            Me.txt0.Text = profile.ReadProfileString("inntact Database Settings", "LoginName", "")

        Catch ex As System.Exception

        End Try

    End Sub

    Private Sub opt1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt1.CheckedChanged

        Try
            If opt1.Checked = True Then
                Me.lbl0.Enabled = True
                Me.lbl1.Enabled = True
                Me.txt0.Enabled = True
                Me.txt1.Enabled = True

                ' With a prefilled name, the password is cleared and focused, so the user only has
                ' to type it.
                If txt0.Text.Length > 0 Then
                    txt1.Text = ""
                    txt1.Focus()
                Else
                    txt0.Focus()
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub opt0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opt0.CheckedChanged
        Try

            If opt0.Checked = True Then
                Me.lbl0.Enabled = False
                Me.lbl1.Enabled = False
                Me.txt0.Enabled = False
                Me.txt1.Enabled = False
            End If

        Catch ex As System.Exception

        End Try

    End Sub
End Class
