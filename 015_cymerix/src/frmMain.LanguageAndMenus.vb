' Handles language switching, edit and GL menu commands, toolbar navigation and menu relabeling
' for the main form. A language menu click builds new language file paths in the shared globals
' from a 1-based language number. It then relabels the form, its menus and the active child
' window. ShowMenuLabels reads its captions from the form language file, so those paths must be
' set before it runs. When the form is first shown, it simulates a cmd70 click and checks the
' language item that matches the stored language number. Most handlers set the wait cursor,
' restore it in Finally and swallow exceptions.
Imports System.Net.Mail

Imports combit.ListLabel17
Imports System.Management

Imports DevComponents.DotNetBar

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Language Events "

    ''' <summary>
    ''' Shared by the six language items mnu2_13_0 to mnu2_13_5. The item's position selects a
    ''' language whose number is one higher. The three main file paths are saved first so the Catch
    ''' can put them back if anything fails.
    ''' </summary>
    Private Sub mnu2_13_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu2_13_1.Click, mnu2_13_2.Click, mnu2_13_3.Click, mnu2_13_4.Click, mnu2_13_5.Click, mnu2_13_0.Click
        Dim frm As Control = Nothing
        Dim i As Integer
        Dim iLangNr As String
        Dim iLangIndx As Integer '-- Indexa el menu de Lenguajes
        Dim sLangNumber As Short
        Dim strMess As String
        Dim sFrmLngFile As String
        Dim sMessLngFile As String
        Dim sRepLngFile As String
        Dim sLngFileBase As String

        Try
            'Select the selected language: From frmlang
            '-------------------------
            sLangNumber = F.Right(sender.name, 1)
            sFrmLngFile = globalvars.g_sFrmLngFile
            sMessLngFile = globalvars.g_sMessLngFile
            sRepLngFile = globalvars.g_sRepLngFile
            ' Notes which language item is checked before the click is handled.
            For i = 0 To 5
                If CType(mnu2_13.DropDownItems.Item("mnu2_13_" & i), ToolStripMenuItem).Checked Then iLangIndx = i
            Next i
            ' Clicking the item that is already checked skips the reload. The report variables,
            ' CallRecording and the title below still run.
            If Not CType(mnu2_13.DropDownItems.Item("mnu2_13_" & sLangNumber), ToolStripMenuItem).Checked Then
                ' All six are unchecked first, so only the clicked item stays checked, like a
                ' radio group.
                For i = 0 To 5
                    CType(mnu2_13.DropDownItems.Item("mnu2_13_" & i), ToolStripMenuItem).Checked = False
                Next i
                CType(mnu2_13.DropDownItems.Item("mnu2_13_" & sLangNumber), ToolStripMenuItem).Checked = True

                'New Language
                iLangNr = Trim(Val(sLangNumber) + 1)

                ' With language 3 the base is sLNGPath & g_sAppRootName & ".3", so the message,
                ' form and report files end in ".3ML", ".3FL" and ".3RL". The AR, AP, GL and SAL
                ' module paths follow the same number.
                sLngFileBase = globalvars.sLNGPath & globalvars.g_sAppRootName & "." & iLangNr
                globalvars.g_sMessLngFile = sLngFileBase & "ML"
                globalvars.g_sFrmLngFile = sLngFileBase & "FL"
                globalvars.g_sRepLngFile = sLngFileBase & "RL"
                globalvarsAR.g_sARFrmLngFile = globalvars.sLNGPath & globalvarsAR.AR_LNGName & "." & iLangNr & "FL"
                globalVarsAP.g_sAPFrmLngFile = globalvars.sLNGPath & globalVarsAP.AP_LNGName & "." & iLangNr & "FL"
                globalVarsGL.g_sGLFrmLngFile = globalvars.sLNGPath & globalVarsGL.GL_LNGName & "." & iLangNr & "FL"
                g_GlobalVarsSAL.g_sSALFrmLngFile = globalvars.sLNGPath & g_GlobalVarsSAL.SAL_LNGName & "." & iLangNr & "FL"
                globalVarsGL.g_sGLRepLngFile = globalvars.sLNGPath & globalVarsGL.GL_LNGName & "." & iLangNr & "RL"
                ' Stored 1-based, which matches the Case 1 to 6 mapping in frmMain_Shown.
                globalvars.g_nLangNr = iLangNr
                'CALL the selected Language
                g_Messages = New calsaVel.Messages(globalvars.g_bLngFileOK, globalvars.g_sMessLngFile)
                strMess = ""
                If Len(strMess) <> 0 Then
                    strMess = g_Messages.ShowMessage(globalvars.nBase + 16) & vbCrLf & strMess
                    Beep()
                    MsgBox(strMess, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
                    globalvars.g_sFrmLngFile = sFrmLngFile
                    globalvars.g_sMessLngFile = sMessLngFile
                    globalvars.g_sRepLngFile = sRepLngFile
                    For i = 0 To 5
                        CType(mnu.Items.Item("mnu2_13_" & i), ToolStripMenuItem).Checked = False
                    Next i
                    CType(mnu.Items.Item("mnu2_13_" & iLangIndx), ToolStripMenuItem).Checked = True
                    Exit Sub
                Else
                    ' WriteDefaultLang gets the same 1-based number. Relabeling has to come after
                    ' the paths above are replaced, because ShowMenuLabels reads captions from
                    ' g_sFrmLngFile.
                    WriteDefaultLang(Val(sLangNumber) + 1)
                    ShowLabels(Me)
                    ShowMenuLabels()
                    ShowItem()
                    ShowNavExpand()
                    ' frm stays Nothing when no child window is open, and ShowLabelsGL then
                    ' receives Nothing.
                    If MdiChildren.Length <> 0 Then
                        frm = ActiveMdiChild
                    End If
                    ShowLabelsGL(frm)
                    SetButtonState()
                    Update()
                    Refresh()
                End If

            End If
            ' Cleared before PrepReportVarsGL is called. This happens on every click, including a
            ' click on the item that is already checked.
            sReportVars = Nothing
            sReportOrigVars = Nothing
            PrepReportVarsGL()
            '-------------------------
            CallRecording()
            Me.Text = globalvars.g_sAppTitle & " - " & "[" & globalvars.g_sCompanyName & "]"
        Catch ex As Exception
            ' Only these three paths are rolled back. The checked menu item, g_nLangNr, g_Messages
            ' and the module paths keep whatever was set before the failure.
            globalvars.g_sFrmLngFile = sFrmLngFile
            globalvars.g_sMessLngFile = sMessLngFile
            globalvars.g_sRepLngFile = sRepLngFile
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, globalvars.g_sAppTitle)
        End Try
    End Sub

#End Region

#Region " Notification Area "

    Private Sub ntfIcon_BalloonTipClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles ntfIcon.BalloonTipClicked
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Exit Sub

        Catch ex As Exception
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub ntfIcon_BalloonTipClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles ntfIcon.BalloonTipClosed
        ' Hides the tray icon once its balloon tip closes.
        ntfIcon.Visible = False
    End Sub
#End Region

#Region " Window Events "

    Private Sub mnu3_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu3_1.Click, mnu3_0.Click
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Exit Sub

        Catch ex As Exception
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

#End Region

#Region " Edit Events "

    ''' <summary>
    ''' Handles the five edit items mnu1_0 to mnu1_4 by passing the clicked item to EditMenu_Click.
    ''' Exit Sub inside Try still runs Finally, so the cursor is reset, and any exception is dropped
    ''' silently.
    ''' </summary>
    Private Sub mnu1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu1_0.Click, mnu1_1.Click, mnu1_2.Click, mnu1_3.Click, mnu1_4.Click
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Call EditMenu_Click(sender)
            Exit Sub

        Catch ex As Exception
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

#End Region

#Region " Normal Dram "

    ''' <summary>
    ''' On first display the form simulates a click on cmd70 through cmd30_Click, then checks the
    ''' language item for the stored number. Any exception here is swallowed.
    ''' </summary>
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim ex As Exception
        Dim Mode As String

        Try
            Mode = "M"
            Select Case Mode
                Case "F", "M" 'Financial, Multi-company
                    cmd30_Click(cmd70, e)
                    ' Maps the 1-based g_nLangNr to the 0-based item: 3 checks mnu2_13_2. A value
                    ' outside 1 to 6 leaves every language item unchecked.
                    Select Case globalvars.g_nLangNr
                        Case 1
                            mnu2_13_0.Checked = True
                        Case 2
                            mnu2_13_1.Checked = True
                        Case 3
                            mnu2_13_2.Checked = True
                        Case 4
                            mnu2_13_3.Checked = True
                        Case 5
                            mnu2_13_4.Checked = True
                        Case 6
                            mnu2_13_5.Checked = True
                    End Select
                Case "7"
                    nav2.Checked = True
                    cmd30_Click(cmd70, e)

            End Select
        Catch ex
        End Try
    End Sub

#End Region

#Region " Variable Toolbar Commands "

    Private Sub cmd20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Exit Sub

        Catch ex As Exception
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmd40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Exit Sub

        Catch ex As Exception
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shared by the GL toolbar buttons; normally the clicked button's name goes to
    ''' GLNavigationButtons. sender must be a DotNetBar ButtonItem, because other types fail the
    ''' cast and the exception is swallowed.
    ''' </summary>
    Private Sub cmd30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd75.Click, cmd72.Click, cmd78.Click, cmd73.Click, cmd74.Click, cmd79.Click, cmd710.Click, cmd711.Click, cmd712.Click, cmd70.Click, cmd71.Click, _
        cmd713.Click, cmd714.Click, cmd715.Click, cmd716.Click, cmd717.Click, cmd718.Click, cmd719.Click, cmd720.Click, cmd721.Click, cmd722.Click, cmd723.Click, cmd724.Click, cmd730.Click, cmd735.Click, _
        cmd732.Click, cmd736.Click, cmd734.Click, cmd733.Click, cmd741.Click, cmd742.Click, cmd739.Click, cmd737.Click, cmd738.Click, cmd743.Click, cmd744.Click, cmd745.Click, cmd746.Click, cmd747.Click
        Try
            Dim sAccRight As String

            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            If g_bAccountInfo Then
                sAccRight = "7.10.01.000"
                If g_DataEx.AccessRight(F.GVal(globalvars.g_lUserNr.ToString), sAccRight, -1, 0) Then
                    ' The dialog gets the current company number and a checked option box, is
                    ' shown modally, and is disposed once it closes.
                    frmNewYear.lblNr.Text = CType(globalvars.g_lCompanyNr, String)
                    frmNewYear.chkOption.Checked = True
                    frmNewYear.ShowDialog()
                    frmNewYear.Dispose()
                    GLNavigationButtons("cmd70", False)
                    g_bAccountInfo = False
                End If
            Else
                GLNavigationButtons(CType(sender, DevComponents.DotNetBar.ButtonItem).Name.ToString, False)
            End If

            Exit Sub

        Catch ex As Exception
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
    Private Sub cmd170_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Exit Sub

        Catch ex As Exception
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

#End Region


#Region " Menu Events "

    Private Sub mnu4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu4_0.Click, mnu4_1.Click, mnu4_2.Click, mnu4_3.Click, mnu4_4.Click, mnu4_5.Click
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' Passes the clicked item's name, such as "mnu4_2", to GLMenu for the six items mnu4_0
            ' to mnu4_5.
            Call GLMenu(CType(sender, ToolStripMenuItem).Name.ToString)
            Exit Sub

        Catch ex As Exception
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Replaces menu captions with text from the form language file, using the form name as the
    ''' section and each item name as the key. It covers the top-level strip, the drop-downs of mnu0
    ''' to mnu7, mnu1_0 and the language submenu mnu2_13. Other nested submenus keep their text.
    ''' </summary>
    Private Sub ShowMenuLabels()
        Dim i As Integer
        ' fMenuCtrl is an Object, so .name and .Text are resolved by late binding at run time.
        Dim fMenuCtrl As Object
        Dim sMessage As String
        Try
            ' Only items whose names begin with "mnu" are translated. The window items that a
            ' maximized child adds to the strip have no name.
            For i = 0 To mnu.Items.Count - 1
                If mnu.Items.Item(i).Name.StartsWith("mnu") Then
                    fMenuCtrl = mnu.Items.Item(i)
                    sMessage = profile.ReadProfileString(Me.Name, fMenuCtrl.name, globalvars.g_sFrmLngFile)
                    ' A missing or empty entry keeps the current caption. After an earlier switch,
                    ' that caption is the previous language's text, not the designer text.
                    If sMessage = "" Then
                        sMessage = fMenuCtrl.Text
                    End If
                    fMenuCtrl.Text = sMessage
                End If
            Next i
            ' Substring(0, 3) raises an exception for names shorter than three characters. The
            ' outer Catch then ends the method silently, and all later groups keep their old
            ' captions.
            For i = 0 To mnu0.DropDownItems.Count - 1
                If mnu0.DropDownItems.Item(i).Name.Substring(0, 3) = "mnu" Then
                    fMenuCtrl = mnu0.DropDownItems.Item(i)
                    sMessage = profile.ReadProfileString(Me.Name, fMenuCtrl.name, globalvars.g_sFrmLngFile)
                    If sMessage = "" Then
                        sMessage = fMenuCtrl.Text
                    End If
                    fMenuCtrl.Text = sMessage
                End If
            Next i
            For i = 0 To CType(mnu1, ToolStripMenuItem).DropDownItems.Count - 1
                If mnu1.DropDownItems.Item(i).Name.Substring(0, 3) = "mnu" Then
                    fMenuCtrl = mnu1.DropDownItems.Item(i)
                    sMessage = profile.ReadProfileString(Me.Name, fMenuCtrl.name, globalvars.g_sFrmLngFile)
                    If sMessage = "" Then
                        sMessage = fMenuCtrl.Text
                    End If
                    fMenuCtrl.Text = sMessage
                End If
            Next i
            For i = 0 To CType(mnu2, ToolStripMenuItem).DropDownItems.Count - 1
                If CType(mnu2, ToolStripMenuItem).DropDownItems.Item(i).Name.Substring(0, 3) = "mnu" Then
                    fMenuCtrl = CType(mnu2, ToolStripMenuItem).DropDownItems.Item(i)
                    sMessage = profile.ReadProfileString(Me.Name, fMenuCtrl.name, globalvars.g_sFrmLngFile)
                    If sMessage = "" Then
                        sMessage = fMenuCtrl.Text
                    End If
                    fMenuCtrl.Text = sMessage
                End If
            Next i
            For i = 0 To CType(mnu3, ToolStripMenuItem).DropDownItems.Count - 1
                If CType(mnu3, ToolStripMenuItem).DropDownItems.Item(i).Name.Substring(0, 3) = "mnu" Then
                    fMenuCtrl = CType(mnu3, ToolStripMenuItem).DropDownItems.Item(i)
                    sMessage = profile.ReadProfileString(Me.Name, fMenuCtrl.name, globalvars.g_sFrmLngFile)
                    If sMessage = "" Then
                        sMessage = fMenuCtrl.Text
                    End If
                    fMenuCtrl.Text = sMessage
                End If
            Next i
            For i = 0 To CType(mnu4, ToolStripMenuItem).DropDownItems.Count - 1
                If CType(mnu4, ToolStripMenuItem).DropDownItems.Item(i).Name.Substring(0, 3) = "mnu" Then
                    fMenuCtrl = CType(mnu4, ToolStripMenuItem).DropDownItems.Item(i)
                    sMessage = profile.ReadProfileString(Me.Name, fMenuCtrl.name, globalvars.g_sFrmLngFile)
                    If sMessage = "" Then
                        sMessage = fMenuCtrl.Text
                    End If
                    fMenuCtrl.Text = sMessage
                End If
            Next i
            For i = 0 To CType(mnu5, ToolStripMenuItem).DropDownItems.Count - 1
                If CType(mnu5, ToolStripMenuItem).DropDownItems.Item(i).Name.Substring(0, 3) = "mnu" Then
                    fMenuCtrl = CType(mnu5, ToolStripMenuItem).DropDownItems.Item(i)
                    sMessage = profile.ReadProfileString(Me.Name, fMenuCtrl.name, globalvars.g_sFrmLngFile)
                    If sMessage = "" Then
                        sMessage = fMenuCtrl.Text
                    End If
                    fMenuCtrl.Text = sMessage
                End If
            Next i
            For i = 0 To CType(mnu6, ToolStripMenuItem).DropDownItems.Count - 1
                If CType(mnu6, ToolStripMenuItem).DropDownItems.Item(i).Name.Substring(0, 3) = "mnu" Then
                    fMenuCtrl = CType(mnu6, ToolStripMenuItem).DropDownItems.Item(i)
                    sMessage = profile.ReadProfileString(Me.Name, fMenuCtrl.name, globalvars.g_sFrmLngFile)
                    If sMessage = "" Then
                        sMessage = fMenuCtrl.Text
                    End If
                    fMenuCtrl.Text = sMessage
                End If
            Next i
            For i = 0 To CType(mnu7, ToolStripMenuItem).DropDownItems.Count - 1
                If CType(mnu7, ToolStripMenuItem).DropDownItems.Item(i).Name.Substring(0, 3) = "mnu" Then
                    fMenuCtrl = CType(mnu7, ToolStripMenuItem).DropDownItems.Item(i)
                    sMessage = profile.ReadProfileString(Me.Name, fMenuCtrl.name, globalvars.g_sFrmLngFile)
                    If sMessage = "" Then
                        sMessage = fMenuCtrl.Text
                    End If
                    fMenuCtrl.Text = sMessage
                End If
            Next i
            For i = 0 To CType(mnu1_0, ToolStripMenuItem).DropDownItems.Count - 1
                If CType(mnu1_0, ToolStripMenuItem).DropDownItems.Item(i).Name.Substring(0, 3) = "mnu" Then
                    fMenuCtrl = CType(mnu1_0, ToolStripMenuItem).DropDownItems.Item(i)
                    sMessage = profile.ReadProfileString(Me.Name, fMenuCtrl.name, globalvars.g_sFrmLngFile)
                    If sMessage = "" Then
                        sMessage = fMenuCtrl.Text
                    End If
                    fMenuCtrl.Text = sMessage
                End If
            Next i
            ' The language items are relabeled too, so their own captions come from the file just
            ' selected.
            For i = 0 To CType(mnu2_13, ToolStripMenuItem).DropDownItems.Count - 1
                If CType(mnu2_13, ToolStripMenuItem).DropDownItems.Item(i).Name.Substring(0, 3) = "mnu" Then
                    fMenuCtrl = CType(mnu2_13, ToolStripMenuItem).DropDownItems.Item(i)
                    sMessage = profile.ReadProfileString(Me.Name, fMenuCtrl.name, globalvars.g_sFrmLngFile)
                    If sMessage = "" Then
                        sMessage = fMenuCtrl.Text
                    End If
                    fMenuCtrl.Text = sMessage
                End If
            Next i
        Catch ex As Exception
        End Try
    End Sub

End Class
