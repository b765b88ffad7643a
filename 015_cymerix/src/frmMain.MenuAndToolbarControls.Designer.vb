Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents mnu As System.Windows.Forms.MenuStrip
    Friend WithEvents dlg1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tlbr As System.Windows.Forms.ToolStrip
    Friend WithEvents imgCRM As System.Windows.Forms.ImageList
    Friend WithEvents imgOrder As System.Windows.Forms.ImageList
    Friend WithEvents mnu0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu0_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu0_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu1_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sep2_0 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu2_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sep2_1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu2_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu6_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn0 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents nav2 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Exp8 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Itm9 As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents cmd713 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd714 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd715 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd716 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd717 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd718 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd719 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents cmd720 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents Exp7 As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Itm8 As DevComponents.DotNetBar.ItemPanel
    Friend WithEvents cmd75 As DevComponents.DotNetBar.ButtonItem

#End Region

End Class
