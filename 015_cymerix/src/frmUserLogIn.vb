''' <summary>
''' A modal login dialog that checks the typed user name and password against a database row and, on
''' success, leaves the matched user in shared globals for the caller. The supervisor name is looked
''' up in CTF on data source 0, while any other name is looked up in MLB002 on the data source in
''' nWhat. Unknown names and wrong passwords are counted separately in the Tag of cmd1 and cmd0, and
''' a third failure of either kind closes the dialog with no user. The last successful name is
''' stored per company in a profile and filled in on load, and focus then moves to the password box.
''' </summary>
Public Class frmUserLogIn

    ''' <summary>
    ''' Forms part of the profile section name, so each company remembers its own last login name.
    ''' </summary>
    Public lCompanyNr As Long
    ''' <summary>
    ''' Data source passed to ExecuteDataTable for ordinary users; supervisor lookups always use 0.
    ''' </summary>
    Public nWhat As Short

    Private Function CheckUserPass() As Boolean
        Dim rsItems As DataView
        Dim sMessage As String
        Dim sUserCode As String
        Dim sPasswr As String
        Dim sPasswrTested As String
        Dim bIsSupervisor As Boolean
        Dim sSQL As String
        Try

            sUserCode = Trim$(txt0.Text)
            ' The password is upper-cased and passed through F.GetPassChars before comparing, so
            ' the stored value must already be in that transformed form.
            sPasswrTested = F.GetPassChars(UCase$(txt1.Text), True)

            ' A supervisor logs in by name but is stored under its code, so the name is swapped
            ' for the code before the query.
            If sUserCode = globalvars.SupervisorName.ToString Then
                sUserCode = globalvars.SupervisorCode.ToString
                sSQL = "SELECT * FROM [CTF] "
                sSQL = sSQL + "WHERE (([CTF].[Code]='" & Replace(sUserCode, "'", "''") & "'))"

                rsItems = BLLDF.ExecuteDataTable(0, sSQL).DefaultView
                bIsSupervisor = True
            Else

                sSQL = "SELECT * FROM [MLB002] "
                sSQL = sSQL + "WHERE (([MLB002].[UserName]='" & Replace(sUserCode, "'", "''") & "'))"

                rsItems = BLLDF.ExecuteDataTable(nWhat, sSQL).DefaultView
            End If
            ' Unknown names add one to the count in cmd1.Tag; the message shows on every miss
            ' except the third, where cmd1_Click shows its own message and closes the dialog.
            If rsItems.Count <= 0 Then
                cmd1.Tag = Str(F.GVal(cmd1.Tag) + 1)
                If F.GVal(cmd1.Tag) <> 3 Then
                    sMessage = g_Messages.ShowMessage(272)
                    MsgBox(sMessage, MsgBoxStyle.Information, globalvars.g_sAppTitle)
                    txt0.Focus()
                End If
                Exit Function
            Else
                If bIsSupervisor Then
                    ' The two tables keep the password in differently named columns.
                    sPasswr = rsItems(0).Item("Text").ToString
                Else
                    sPasswr = rsItems(0).Item("UserPaswr").ToString
                End If
            End If
            If sPasswrTested <> sPasswr Then
                ' Wrong passwords are counted in cmd0.Tag, apart from unknown names, so each kind
                ' gets its own third-try limit.
                cmd0.Tag = Str(F.GVal(cmd0.Tag) + 1)
                cmd0.Focus()
                If F.GVal(cmd0.Tag) <> 3 Then
                    sMessage = g_Messages.ShowMessage(42)
                    MsgBox(sMessage, MsgBoxStyle.Information, globalvars.g_sAppTitle)
                    txt1.Focus()
                End If
                Exit Function
            End If
            If bIsSupervisor Then
                ' Cancel and lockout set 0, so -1 marks a supervisor apart from "no user".
                globalvars.g_lTempUserNr = -1
                globalvars.g_sTempDBUser = ""
            Else
                globalvars.g_lTempUserNr = F.GVal(rsItems(0).Item("UserNr").ToString)
                globalvars.g_sTempDBUser = Trim(txt0.Text)
            End If

            ' The only place that returns True; early exits and any exception leave the default
            ' False.
            CheckUserPass = True

        Catch ex As Exception

        End Try
    End Function

    Private Function SetDefault() As Boolean
        Dim sName As String
        Dim sSection As String

        Try
            sName = txt0.Text
            If Len(sName) > 0 Then
                ' Must match the section built in ShowDefault, or the saved name will not be found
                ' on the next load.
                sSection = "Login_" & globalvars.FAPP_SIGN & "_" & Me.lCompanyNr
                profile.SaveProfileString("inntact 32", sSection, sName, "")
            End If

            SetDefault = True

        Catch ex As Exception

        End Try
    End Function

    Private Function ShowDefault() As Boolean
        Dim sName As String
        Dim sSection As String

        Try
            sSection = "Login_" & globalvars.FAPP_SIGN & "_" & Me.lCompanyNr
            sName = profile.ReadProfileString("inntact 32", sSection, "")
            If sName.Length > 0 Then
                txt0.Text = sName
                ' One-time flag read by the Activated handler to move focus to the password.
                txt0.Tag = "1"
            End If
            ShowDefault = True

        Catch ex As Exception

        End Try
    End Function

    Private Sub frmUserLogIn_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' The flag is cleared after the first activation so later activations do not steal
            ' focus.
            If txt0.Tag <> "" Then
                If txt0.Text.Length > 0 Then
                    txt1.Focus()
                End If
                txt0.Tag = ""
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmUserLogIn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lOK As Boolean
        Try
            ShowLabels(Me)

            lOK = ShowDefault()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmd0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd0.Click
        Try
            globalvars.g_lTempUserNr = 0
            globalvars.g_sTempDBUser = ""
            ' Close ends ShowDialog as Hide does; under Mono a hidden dialog leaves the other
            ' windows disabled.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt0.TextChanged, txt1.TextChanged
        Try
            ' Any edit re-enables the login button.
            cmd1.Enabled = True

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd1.Click
        Dim lOK As Boolean
        Dim sMessage As String
        Try
            lOK = CheckUserPass()
            If lOK Then
                SetDefault()
            Else

                ' Reaching three misses sets lOK so the dialog closes below, with the user globals
                ' reset to 0 as a cancel would.
                If F.GVal(cmd1.Tag) = 3 Then
                    sMessage = g_Messages.ShowMessage(267) & vbCrLf & g_Messages.ShowMessage(269)
                    MsgBox(sMessage, MsgBoxStyle.Information, globalvars.g_sAppTitle)
                    lOK = True

                    globalvars.g_lTempUserNr = 0
                    globalvars.g_sTempDBUser = ""

                ElseIf F.GVal(cmd0.Tag) = 3 Then

                    sMessage = g_Messages.ShowMessage(267) & vbCrLf & g_Messages.ShowMessage(268)
                    MsgBox(sMessage, MsgBoxStyle.Information, globalvars.g_sAppTitle)
                    lOK = True
                    globalvars.g_lTempUserNr = 0
                    globalvars.g_sTempDBUser = ""

                End If
            End If
            ' On success the globals set in CheckUserPass stay in place for the caller.
            If lOK Then
                Me.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
