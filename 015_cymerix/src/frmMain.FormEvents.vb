' Handles the main window's start-up and closing, and passes toolbar, navigation and menu clicks
' to shared routines. The constructor raises a global init flag around InitializeComponent, then
' runs Main and sets the title from the global app and company names. Load applies labels, menu
' states and button states, then restores the navigation panel width from the "frmMainMango"/"Nav"
' profile entry; closing writes that width back. Every click handler shows the wait cursor, hands
' its sender to one routine, ignores any exception and restores the cursor in Finally.
Imports DevComponents.DotNetBar
Imports inntact.AdmFunctions
Imports inntact.CCCOClass
Imports inntact.inntactSecurity

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Form Events"

    Sub New()
        ' This call is required by the Windows Form Designer.
        modDeclares.globalvars.g_bInitFlag = True
        InitializeComponent()
        modDeclares.globalvars.g_bInitFlag = False

        ' Add any initialization after the InitializeComponent() call.
        Call Main()

        ' Load sets the title again later without the inner spaces, so that format is the one left
        ' on screen.
        Me.Text = modDeclares.globalvars.g_sAppTitle & " - [ " & modDeclares.globalvars.g_sCompanyName & " ]"
    End Sub

    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim sNav As Short

        Try
            ' A width over 800 is saved as the default 231. For example, a width of 900 is stored
            ' as 231 and a width of 500 as 500.
            If nav.Width > 800 Then
                sNav = 231
            Else
                sNav = nav.Width
            End If
            ' Any failure here is swallowed, so saving the width can never stop the form from
            ' closing.
            modDeclares.profile.SaveProfileString("frmMainMango", "Nav", sNav, "")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sNavWidth As String
        Try
            Cursor = Cursors.WaitCursor

            Call ShowLabels(Me)
            Call ShowMenuLabels()
            ShowItem()
            Call ShowNavExpand()
            Call SetButtonState()

            Me.Text = modDeclares.globalvars.g_sAppTitle & " - [" & modDeclares.globalvars.g_sCompanyName & "]"

            ' An empty result counts as no saved width, so the default 231 is applied and written
            ' back to the profile.
            sNavWidth = modDeclares.profile.ReadProfileString("frmMainMango", "Nav", "")

            If sNavWidth = "" Then
                nav.Width = CInt("231")
                modDeclares.profile.SaveProfileString("frmMainMango", "Nav", "231", "")
                sNavWidth = "231"
            End If
            ' Both branches apply the same cap of 800. For example, "900" gives a width of 231 and
            ' "300" gives 300.
            If modDeclares.F.GVal(sNavWidth) <> nav.Width Then
                If modDeclares.F.GVal(sNavWidth) > 800 Then
                    nav.Width = 231
                Else
                    nav.Width = modDeclares.F.GVal(sNavWidth)
                End If
            Else
                If modDeclares.F.GVal(sNavWidth) > 800 Then
                    nav.Width = 231
                Else
                    nav.Width = CInt(sNavWidth)
                End If
            End If
        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Form Functions"
    ''' <summary>
    ''' Only hides or disables menu items and buttons and never turns one back on, so it sets the
    ''' starting state when Load calls it.
    ''' </summary>
    Sub SetButtonState()
        Try
            mnu7.Visible = False
            mnu3.Visible = False
            mnu4.Visible = False
            mnu5.Visible = False

            mnu1_0_0.Visible = False
            mnu1_0_1.Visible = False
            mnu1_0_2.Visible = False
            mnu1_0_3.Visible = False

            btn2.Enabled = False
            btn4.Enabled = False
            btn5.Enabled = False
            btn3.Enabled = False
            btn6.Enabled = False
            btn7.Enabled = False

            mnu1_0.Enabled = False
            mnu1_1.Enabled = False
            mnu1_2.Enabled = False
            mnu1_3.Enabled = False
            mnu1_4.Enabled = False

            ' The two cmd buttons stay visible only when the global g_bPH is True.
            If modDeclares.globalvars.g_bPH = False Then
                cmd739.Visible = False
                cmd740.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Toolbar Events"

    ''' <summary>
    ''' All nine toolbar buttons share this handler, and Toolbar_Click receives the clicked button
    ''' as sender.
    ''' </summary>
    Private Sub tcmd1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn0.Click, btn1.Click, btn2.Click, btn3.Click, btn4.Click, btn5.Click, btn6.Click, btn7.Click, btn8.Click
        Try
            Cursor = Cursors.WaitCursor
            Call Toolbar_Click(sender)
        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region
#Region "Navigation Bar Events"

    ''' <summary>
    ''' Only nav2 is wired to this handler.
    ''' </summary>
    Private Sub nav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nav2.Click
        Try
            Cursor = Cursors.WaitCursor
            Call Navigation_Click(sender)
        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

#End Region

#Region "Menu Item Click"

    ''' <summary>
    ''' The mnu0 items share one handler, and Menu0_Click tells them apart by sender.
    ''' </summary>
    Private Sub mnu0_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu0_0.Click, mnu0_1.Click, mnu0_2.Click, mnu0_3.Click, mnu0_4.Click, mnu0_5.Click
        Try
            Cursor = Cursors.WaitCursor
            Call Menu0_Click(sender)
        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub Help_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu6_0.Click, mnu6_1.Click, mnu6_2.Click, mnu6_3.Click
        Try
            Cursor = Cursors.WaitCursor
            Call Help_Click(sender)
        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The mnu2 items, listed out of order here, all go to Tools_Click.
    ''' </summary>
    Private Sub Tools_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu2_0.Click, mnu2_1.Click, mnu2_2.Click, mnu2_3.Click, mnu2_4.Click, mnu2_5.Click, mnu2_6.Click, mnu2_10.Click, mnu2_7.Click, mnu2_8.Click, mnu2_9.Click, mnu2_11.Click
        Try
            Cursor = Cursors.WaitCursor
            Call Tools_Click(sender)
        Catch ex As Exception
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
