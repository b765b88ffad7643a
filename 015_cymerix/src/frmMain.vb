' Declares the designer half of the main window: its menu items, a toolbar button, two panels, a
' splitter and a set of DotNetBar buttons, plus the Dispose override that frees the form's
' component container. Each control is a WithEvents field, so handler methods in the class can
' bind to its events with Handles clauses. Most fields are declared without an instance and stay
' Nothing until assigned. cmd737 to cmd747 and several menu items are instead built inline with a
' fixed name and caption, so they already exist when the constructor starts.
Imports System.Security.Permissions.SecurityAction
Imports System.Math
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json.Linq
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base disposal still runs if disposing the component
        ' container throws.
        Try
            ' Components are released only when disposing is True, as on an explicit Dispose call
            ' rather than finalization. The container stays Nothing if the form never registered a
            ' component, hence the check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form disposal runs last, after the form's own components are released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Without New these menu fields hold Nothing; a Handles clause attaches its handler only once
    ''' an instance is assigned to the field.
    ''' </summary>
    Friend WithEvents mnu1_0_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_0_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_0_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_0_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu3_1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These ButtonItem fields are declared out of numeric order (cmd736 comes before cmd734); only
    ''' the name identifies each one.
    ''' </summary>
    Friend WithEvents cmd730 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd731 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd732 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd733 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd736 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd734 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd735 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents nav As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents mnu2_13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2_13_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2_13_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2_13_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2_13_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2_13_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2_13_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu2_10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmd740 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd741 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd742 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd739 As DevComponents.DotNetBar.ButtonItem
    ''' <summary>
    ''' Inline New with an object initializer runs during field initialization, before the
    ''' constructor body. Name repeats the field name, and every one of these buttons gets the
    ''' OrangeWithBackground color table.
    ''' </summary>
    Friend WithEvents cmd737 As New DevComponents.DotNetBar.ButtonItem With {.Name = "cmd737", .Text = "Cost Center Matrix", .ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground}
    Friend WithEvents cmd738 As New DevComponents.DotNetBar.ButtonItem With {.Name = "cmd738", .Text = "Cost Statement Matrix", .ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground}
    Friend WithEvents cmd743 As New DevComponents.DotNetBar.ButtonItem With {.Name = "cmd743", .Text = "Cost Accounting", .ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground}
    Friend WithEvents cmd744 As New DevComponents.DotNetBar.ButtonItem With {.Name = "cmd744", .Text = "Options", .ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground}
    Friend WithEvents cmd745 As New DevComponents.DotNetBar.ButtonItem With {.Name = "cmd745", .Text = "List Page", .ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground}
    Friend WithEvents cmd746 As New DevComponents.DotNetBar.ButtonItem With {.Name = "cmd746", .Text = "Account Ledger", .ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground}
    Friend WithEvents cmd747 As New DevComponents.DotNetBar.ButtonItem With {.Name = "cmd747", .Text = "VAT ID List", .ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground}
    ''' <summary>
    ''' An ampersand in Text marks the next letter as the item's access key, so "&amp;Add
    ''' Company..." underlines A and "C&amp;ountries" underlines o.
    ''' </summary>
    Friend WithEvents mnu0_5 As New System.Windows.Forms.ToolStripMenuItem With {.Name = "mnu0_5", .Text = "&Add Company..."}
    Friend WithEvents mnu2_7 As New System.Windows.Forms.ToolStripMenuItem With {.Name = "mnu2_7", .Text = "C&ountries"}
    Friend WithEvents mnu2_8 As New System.Windows.Forms.ToolStripMenuItem With {.Name = "mnu2_8", .Text = "C&urrencies"}
    Friend WithEvents mnu2_9 As New System.Windows.Forms.ToolStripMenuItem With {.Name = "mnu2_9", .Text = "&Report Headers"}
    Friend WithEvents mnu2_11 As New System.Windows.Forms.ToolStripMenuItem With {.Name = "mnu2_11", .Text = "Ledger &Password"}

    ''' <summary>
    ''' Dim inside a class declares a Private field; both flags start as False, and nothing shown
    ''' here changes them.
    ''' </summary>
    Dim bSelect As Boolean
    Dim m_bFlag As Boolean

End Class
