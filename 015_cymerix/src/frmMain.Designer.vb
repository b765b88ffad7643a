Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.mnu = New System.Windows.Forms.MenuStrip
        Me.mnu0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu0_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu0_4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu1_4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu7 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_13 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_13_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_13_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_13_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_13_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_13_4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_13_5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.sep2_0 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu2_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_4 = New System.Windows.Forms.ToolStripMenuItem
        Me.sep2_1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu2_6 = New System.Windows.Forms.ToolStripMenuItem
        Me.sep2_3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu2_5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu2_10 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu3_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu3_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu4_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu4_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu4_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu4_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu4_4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu4_5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu5_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu5_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu6 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu6_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu6_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu6_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu6_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu6_4 = New System.Windows.Forms.ToolStripMenuItem
        Me.dlg1 = New System.Windows.Forms.PageSetupDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tlbr = New System.Windows.Forms.ToolStrip
        Me.btn0 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.btn1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.btn2 = New System.Windows.Forms.ToolStripButton
        Me.btn3 = New System.Windows.Forms.ToolStripButton
        Me.btn4 = New System.Windows.Forms.ToolStripButton
        Me.btn5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.btn6 = New System.Windows.Forms.ToolStripButton
        Me.btn7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.btn8 = New System.Windows.Forms.ToolStripButton
        Me.imgCRM = New System.Windows.Forms.ImageList(Me.components)
        Me.imgOrder = New System.Windows.Forms.ImageList(Me.components)
        Me.Exp8 = New DevComponents.DotNetBar.ExpandablePanel
        Me.Itm9 = New DevComponents.DotNetBar.ItemPanel
        Me.cmd713 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd727 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd714 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd715 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd728 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd718 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd716 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd720 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd717 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd719 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd740 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd741 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd742 = New DevComponents.DotNetBar.ButtonItem
        Me.Exp7 = New DevComponents.DotNetBar.ExpandablePanel
        Me.Itm8 = New DevComponents.DotNetBar.ItemPanel
        Me.cmd74 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd75 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd722 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd725 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd78 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd724 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd79 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd72 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd73 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd726 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd711 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd712 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd729 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd723 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd710 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd739 = New DevComponents.DotNetBar.ButtonItem
        Me.Exp6 = New DevComponents.DotNetBar.ExpandablePanel
        Me.Itm7 = New DevComponents.DotNetBar.ItemPanel
        Me.cmd70 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd71 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd721 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd730 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd731 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd732 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd733 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd736 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd734 = New DevComponents.DotNetBar.ButtonItem
        Me.cmd735 = New DevComponents.DotNetBar.ButtonItem
        Me.nav2 = New DevComponents.DotNetBar.ButtonItem
        Me.mnuContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.imgStocks = New System.Windows.Forms.ImageList(Me.components)
        Me.ButtonItem82 = New DevComponents.DotNetBar.ButtonItem
        Me.ntfIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.tmr = New System.Windows.Forms.Timer(Me.components)
        Me.img = New System.Windows.Forms.ImageList(Me.components)
        Me.rtf = New System.Windows.Forms.RichTextBox
        Me.nav = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.mnu.SuspendLayout()
        Me.tlbr.SuspendLayout()
        Me.Exp8.SuspendLayout()
        Me.Exp7.SuspendLayout()
        Me.Exp6.SuspendLayout()
        Me.mnuContext.SuspendLayout()
        Me.nav.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnu
        '
        Me.mnu.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0, Me.mnu1, Me.mnu7, Me.mnu2, Me.mnu3, Me.mnu4, Me.mnu5, Me.mnu6})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.Name = "mnu"
        Me.mnu.Size = New System.Drawing.Size(1024, 24)
        Me.mnu.TabIndex = 1
        Me.mnu.Text = "MenuStrip1"
        '
        'mnu0
        '
        Me.mnu0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0_0, Me.mnu0_1, Me.mnu0_2, Me.mnu0_5, Me.ToolStripSeparator1, Me.mnu0_3, Me.ToolStripSeparator2, Me.mnu0_4})
        Me.mnu0.Name = "mnu0"
        Me.mnu0.Size = New System.Drawing.Size(37, 20)
        Me.mnu0.Text = "&File"
        '
        'mnu0_0
        '
        Me.mnu0_0.Name = "mnu0_0"
        Me.mnu0_0.Size = New System.Drawing.Size(201, 22)
        Me.mnu0_0.Text = "Company &Information..."
        '
        'mnu0_1
        '
        Me.mnu0_1.Name = "mnu0_1"
        Me.mnu0_1.Size = New System.Drawing.Size(201, 22)
        Me.mnu0_1.Text = "&Database Information..."
        '
        'mnu0_2
        '
        Me.mnu0_2.Name = "mnu0_2"
        Me.mnu0_2.Size = New System.Drawing.Size(201, 22)
        Me.mnu0_2.Text = "&Change Company..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(198, 6)
        '
        'mnu0_3
        '
        Me.mnu0_3.Name = "mnu0_3"
        Me.mnu0_3.Size = New System.Drawing.Size(201, 22)
        Me.mnu0_3.Text = "&Print Setup"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(198, 6)
        '
        'mnu0_4
        '
        Me.mnu0_4.Name = "mnu0_4"
        Me.mnu0_4.Size = New System.Drawing.Size(201, 22)
        Me.mnu0_4.Text = "E&xit"
        '
        'mnu1
        '
        Me.mnu1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu1_0, Me.mnu1_1, Me.mnu1_2, Me.mnu1_3, Me.ToolStripSeparator3, Me.mnu1_4})
        Me.mnu1.Name = "mnu1"
        Me.mnu1.Size = New System.Drawing.Size(39, 20)
        Me.mnu1.Text = "Edit"
        '
        'mnu1_0
        '
        Me.mnu1_0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu1_0_0, Me.mnu1_0_1, Me.mnu1_0_2, Me.mnu1_0_3})
        Me.mnu1_0.Name = "mnu1_0"
        Me.mnu1_0.Size = New System.Drawing.Size(107, 22)
        Me.mnu1_0.Text = "New"
        '
        'mnu1_0_0
        '
        Me.mnu1_0_0.Name = "mnu1_0_0"
        Me.mnu1_0_0.Size = New System.Drawing.Size(135, 22)
        Me.mnu1_0_0.Text = "Invoice"
        '
        'mnu1_0_1
        '
        Me.mnu1_0_1.Name = "mnu1_0_1"
        Me.mnu1_0_1.Size = New System.Drawing.Size(135, 22)
        Me.mnu1_0_1.Text = "Credit Note"
        '
        'mnu1_0_2
        '
        Me.mnu1_0_2.Name = "mnu1_0_2"
        Me.mnu1_0_2.Size = New System.Drawing.Size(135, 22)
        Me.mnu1_0_2.Text = "Payments"
        '
        'mnu1_0_3
        '
        Me.mnu1_0_3.Name = "mnu1_0_3"
        Me.mnu1_0_3.Size = New System.Drawing.Size(135, 22)
        Me.mnu1_0_3.Text = "Advances"
        '
        'mnu1_1
        '
        Me.mnu1_1.Name = "mnu1_1"
        Me.mnu1_1.Size = New System.Drawing.Size(107, 22)
        Me.mnu1_1.Text = "Open"
        '
        'mnu1_2
        '
        Me.mnu1_2.Name = "mnu1_2"
        Me.mnu1_2.Size = New System.Drawing.Size(107, 22)
        Me.mnu1_2.Text = "Save"
        '
        'mnu1_3
        '
        Me.mnu1_3.Name = "mnu1_3"
        Me.mnu1_3.Size = New System.Drawing.Size(107, 22)
        Me.mnu1_3.Text = "Delete"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(104, 6)
        '
        'mnu1_4
        '
        Me.mnu1_4.Name = "mnu1_4"
        Me.mnu1_4.Size = New System.Drawing.Size(107, 22)
        Me.mnu1_4.Text = "Copy"
        '
        'mnu7
        '
        Me.mnu7.Name = "mnu7"
        Me.mnu7.Size = New System.Drawing.Size(34, 20)
        Me.mnu7.Text = "AP"
        Me.mnu7.Visible = False
        '
        'mnu2
        '
        Me.mnu2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu2_0, Me.mnu2_13, Me.mnu2_1, Me.mnu2_2, Me.mnu2_7, Me.mnu2_8, Me.mnu2_9, Me.mnu2_11, Me.sep2_0, Me.mnu2_3, Me.mnu2_4, Me.sep2_1, Me.mnu2_6, Me.sep2_3, Me.mnu2_5, Me.ToolStripSeparator7, Me.mnu2_10})
        Me.mnu2.Name = "mnu2"
        Me.mnu2.Size = New System.Drawing.Size(47, 20)
        Me.mnu2.Text = "&Tools"
        '
        'mnu2_0
        '
        Me.mnu2_0.Name = "mnu2_0"
        Me.mnu2_0.Size = New System.Drawing.Size(188, 22)
        Me.mnu2_0.Text = "&Editor (List and Label)"
        '
        'mnu2_13
        '
        Me.mnu2_13.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu2_13_0, Me.mnu2_13_1, Me.mnu2_13_2, Me.mnu2_13_3, Me.mnu2_13_4, Me.mnu2_13_5})
        Me.mnu2_13.Name = "mnu2_13"
        Me.mnu2_13.Size = New System.Drawing.Size(188, 22)
        Me.mnu2_13.Text = "&Default Language"
        '
        'mnu2_13_0
        '
        Me.mnu2_13_0.Name = "mnu2_13_0"
        Me.mnu2_13_0.Size = New System.Drawing.Size(130, 22)
        Me.mnu2_13_0.Text = "&German"
        '
        'mnu2_13_1
        '
        Me.mnu2_13_1.Enabled = False
        Me.mnu2_13_1.Name = "mnu2_13_1"
        Me.mnu2_13_1.Size = New System.Drawing.Size(130, 22)
        Me.mnu2_13_1.Text = "&French"
        '
        'mnu2_13_2
        '
        Me.mnu2_13_2.Enabled = False
        Me.mnu2_13_2.Name = "mnu2_13_2"
        Me.mnu2_13_2.Size = New System.Drawing.Size(130, 22)
        Me.mnu2_13_2.Text = "&Italian"
        '
        'mnu2_13_3
        '
        Me.mnu2_13_3.Name = "mnu2_13_3"
        Me.mnu2_13_3.Size = New System.Drawing.Size(130, 22)
        Me.mnu2_13_3.Text = "&English"
        '
        'mnu2_13_4
        '
        Me.mnu2_13_4.Enabled = False
        Me.mnu2_13_4.Name = "mnu2_13_4"
        Me.mnu2_13_4.Size = New System.Drawing.Size(130, 22)
        Me.mnu2_13_4.Text = "&Thai"
        Me.mnu2_13_4.Visible = False
        '
        'mnu2_13_5
        '
        Me.mnu2_13_5.Enabled = False
        Me.mnu2_13_5.Name = "mnu2_13_5"
        Me.mnu2_13_5.Size = New System.Drawing.Size(130, 22)
        Me.mnu2_13_5.Text = "&Hungarian"
        Me.mnu2_13_5.Visible = False
        '
        'mnu2_1
        '
        Me.mnu2_1.Name = "mnu2_1"
        Me.mnu2_1.Size = New System.Drawing.Size(188, 22)
        Me.mnu2_1.Text = "&Language"
        Me.mnu2_1.Visible = False
        '
        'mnu2_2
        '
        Me.mnu2_2.Name = "mnu2_2"
        Me.mnu2_2.Size = New System.Drawing.Size(188, 22)
        Me.mnu2_2.Text = "&Counters"
        '
        'sep2_0
        '
        Me.sep2_0.Name = "sep2_0"
        Me.sep2_0.Size = New System.Drawing.Size(185, 6)
        '
        'mnu2_3
        '
        Me.mnu2_3.Name = "mnu2_3"
        Me.mnu2_3.Size = New System.Drawing.Size(188, 22)
        Me.mnu2_3.Text = "Customer Template"
        Me.mnu2_3.Visible = False
        '
        'mnu2_4
        '
        Me.mnu2_4.Name = "mnu2_4"
        Me.mnu2_4.Size = New System.Drawing.Size(188, 22)
        Me.mnu2_4.Text = "Supplier Template"
        Me.mnu2_4.Visible = False
        '
        'sep2_1
        '
        Me.sep2_1.Name = "sep2_1"
        Me.sep2_1.Size = New System.Drawing.Size(185, 6)
        Me.sep2_1.Visible = False
        '
        'mnu2_6
        '
        Me.mnu2_6.Name = "mnu2_6"
        Me.mnu2_6.Size = New System.Drawing.Size(188, 22)
        Me.mnu2_6.Text = "Change Address"
        Me.mnu2_6.Visible = False
        '
        'sep2_3
        '
        Me.sep2_3.Name = "sep2_3"
        Me.sep2_3.Size = New System.Drawing.Size(185, 6)
        Me.sep2_3.Visible = False
        '
        'mnu2_5
        '
        Me.mnu2_5.Name = "mnu2_5"
        Me.mnu2_5.Size = New System.Drawing.Size(188, 22)
        Me.mnu2_5.Text = "&Options"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(185, 6)
        '
        'mnu2_10
        '
        Me.mnu2_10.Name = "mnu2_10"
        Me.mnu2_10.Size = New System.Drawing.Size(188, 22)
        Me.mnu2_10.Text = "Re&move OF Table"
        '
        'mnu3
        '
        Me.mnu3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu3_0, Me.mnu3_1})
        Me.mnu3.Name = "mnu3"
        Me.mnu3.Size = New System.Drawing.Size(34, 20)
        Me.mnu3.Text = "AR"
        Me.mnu3.Visible = False
        '
        'mnu3_0
        '
        Me.mnu3_0.Name = "mnu3_0"
        Me.mnu3_0.Size = New System.Drawing.Size(168, 22)
        Me.mnu3_0.Text = "ESR Options"
        '
        'mnu3_1
        '
        Me.mnu3_1.Name = "mnu3_1"
        Me.mnu3_1.Size = New System.Drawing.Size(168, 22)
        Me.mnu3_1.Text = "Voucher Counters"
        '
        'mnu4
        '
        Me.mnu4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu4_0, Me.mnu4_1, Me.mnu4_2, Me.mnu4_3, Me.mnu4_4, Me.ToolStripSeparator19, Me.mnu4_5})
        Me.mnu4.Name = "mnu4"
        Me.mnu4.Size = New System.Drawing.Size(33, 20)
        Me.mnu4.Text = "GL"
        Me.mnu4.Visible = False
        '
        'mnu4_0
        '
        Me.mnu4_0.Name = "mnu4_0"
        Me.mnu4_0.Size = New System.Drawing.Size(215, 22)
        Me.mnu4_0.Text = "&Delete Trial Booking"
        '
        'mnu4_1
        '
        Me.mnu4_1.Name = "mnu4_1"
        Me.mnu4_1.Size = New System.Drawing.Size(215, 22)
        Me.mnu4_1.Text = "&Yearend Statement"
        '
        'mnu4_2
        '
        Me.mnu4_2.Name = "mnu4_2"
        Me.mnu4_2.Size = New System.Drawing.Size(215, 22)
        Me.mnu4_2.Text = "&FC Translation"
        '
        'mnu4_3
        '
        Me.mnu4_3.Name = "mnu4_3"
        Me.mnu4_3.Size = New System.Drawing.Size(215, 22)
        Me.mnu4_3.Text = "&Autom. Depreciation"
        '
        'mnu4_4
        '
        Me.mnu4_4.Name = "mnu4_4"
        Me.mnu4_4.Size = New System.Drawing.Size(215, 22)
        Me.mnu4_4.Text = "Monatssaldi nachrechnen"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(212, 6)
        '
        'mnu4_5
        '
        Me.mnu4_5.Name = "mnu4_5"
        Me.mnu4_5.Size = New System.Drawing.Size(215, 22)
        Me.mnu4_5.Text = "Remove fixed VAT-Records"
        '
        'mnu5
        '
        Me.mnu5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu5_0, Me.mnu5_1})
        Me.mnu5.Name = "mnu5"
        Me.mnu5.Size = New System.Drawing.Size(50, 20)
        Me.mnu5.Text = "Salary"
        Me.mnu5.Visible = False
        '
        'mnu5_0
        '
        Me.mnu5_0.Name = "mnu5_0"
        Me.mnu5_0.Size = New System.Drawing.Size(160, 22)
        Me.mnu5_0.Text = "Salary Payments"
        '
        'mnu5_1
        '
        Me.mnu5_1.Name = "mnu5_1"
        Me.mnu5_1.Size = New System.Drawing.Size(160, 22)
        Me.mnu5_1.Text = "Import Tariff"
        '
        'mnu6
        '
        Me.mnu6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu6_0, Me.ToolStripSeparator4, Me.mnu6_1, Me.mnu6_2, Me.mnu6_3, Me.mnu6_4})
        Me.mnu6.Name = "mnu6"
        Me.mnu6.Size = New System.Drawing.Size(44, 20)
        Me.mnu6.Text = "&Help"
        '
        'mnu6_0
        '
        Me.mnu6_0.Name = "mnu6_0"
        Me.mnu6_0.Size = New System.Drawing.Size(133, 22)
        Me.mnu6_0.Text = "&About"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(130, 6)
        Me.ToolStripSeparator4.Visible = False
        '
        'mnu6_1
        '
        Me.mnu6_1.Name = "mnu6_1"
        Me.mnu6_1.Size = New System.Drawing.Size(133, 22)
        Me.mnu6_1.Text = "Help AR"
        Me.mnu6_1.Visible = False
        '
        'mnu6_2
        '
        Me.mnu6_2.Name = "mnu6_2"
        Me.mnu6_2.Size = New System.Drawing.Size(133, 22)
        Me.mnu6_2.Text = "Help AP"
        Me.mnu6_2.Visible = False
        '
        'mnu6_3
        '
        Me.mnu6_3.Name = "mnu6_3"
        Me.mnu6_3.Size = New System.Drawing.Size(133, 22)
        Me.mnu6_3.Text = "Help GL"
        Me.mnu6_3.Visible = False
        '
        'mnu6_4
        '
        Me.mnu6_4.Name = "mnu6_4"
        Me.mnu6_4.Size = New System.Drawing.Size(133, 22)
        Me.mnu6_4.Text = "Help Salary"
        Me.mnu6_4.Visible = False
        '
        'tlbr
        '
        Me.tlbr.BackColor = System.Drawing.Color.White
        Me.tlbr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn0, Me.ToolStripSeparator15, Me.btn1, Me.ToolStripSeparator16, Me.btn2, Me.btn3, Me.btn4, Me.btn5, Me.ToolStripSeparator17, Me.btn6, Me.btn7, Me.ToolStripSeparator13, Me.btn8})
        Me.tlbr.Location = New System.Drawing.Point(0, 24)
        Me.tlbr.Name = "tlbr"
        Me.tlbr.Size = New System.Drawing.Size(1024, 25)
        Me.tlbr.TabIndex = 2
        Me.tlbr.Text = "ToolStrip1"
        '
        'btn0
        '
        Me.btn0.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn0.Image = CType(resources.GetObject("btn0.Image"), System.Drawing.Image)
        Me.btn0.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(23, 22)
        Me.btn0.Text = "&Change Company"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 25)
        '
        'btn1
        '
        Me.btn1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn1.Image = CType(resources.GetObject("btn1.Image"), System.Drawing.Image)
        Me.btn1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(23, 22)
        Me.btn1.Text = "&Close"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 25)
        '
        'btn2
        '
        Me.btn2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn2.Image = CType(resources.GetObject("btn2.Image"), System.Drawing.Image)
        Me.btn2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(23, 22)
        Me.btn2.Text = "&New"
        '
        'btn3
        '
        Me.btn3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn3.Image = CType(resources.GetObject("btn3.Image"), System.Drawing.Image)
        Me.btn3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(23, 22)
        Me.btn3.Text = "&Open"
        '
        'btn4
        '
        Me.btn4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn4.Image = CType(resources.GetObject("btn4.Image"), System.Drawing.Image)
        Me.btn4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(23, 22)
        Me.btn4.Text = "&Save"
        '
        'btn5
        '
        Me.btn5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn5.Image = CType(resources.GetObject("btn5.Image"), System.Drawing.Image)
        Me.btn5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(23, 22)
        Me.btn5.Text = "&Delete"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 25)
        '
        'btn6
        '
        Me.btn6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn6.Image = CType(resources.GetObject("btn6.Image"), System.Drawing.Image)
        Me.btn6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(23, 22)
        Me.btn6.Text = "Outlook Entry"
        '
        'btn7
        '
        Me.btn7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn7.Image = CType(resources.GetObject("btn7.Image"), System.Drawing.Image)
        Me.btn7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(23, 22)
        Me.btn7.Text = "Send Email"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'btn8
        '
        Me.btn8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn8.Image = CType(resources.GetObject("btn8.Image"), System.Drawing.Image)
        Me.btn8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(23, 22)
        Me.btn8.Text = "Restore Column Widths"
        '
        'imgCRM
        '
        Me.imgCRM.ImageStream = CType(resources.GetObject("imgCRM.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgCRM.TransparentColor = System.Drawing.Color.Transparent
        Me.imgCRM.Images.SetKeyName(0, "SelectedTreeview.png")
        Me.imgCRM.Images.SetKeyName(1, "TableTreeview.png")
        '
        'imgOrder
        '
        Me.imgOrder.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgOrder.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgOrder.TransparentColor = System.Drawing.Color.Transparent
        '
        'Exp8
        '
        Me.Exp8.CanvasColor = System.Drawing.SystemColors.Control
        Me.Exp8.ColorScheme.ItemDesignTimeBorder = System.Drawing.Color.Black
        Me.Exp8.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Exp8.Controls.Add(Me.Itm9)
        Me.Exp8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Exp8.ExpandOnTitleClick = True
        Me.Exp8.Location = New System.Drawing.Point(0, 365)
        Me.Exp8.Name = "Exp8"
        Me.Exp8.Size = New System.Drawing.Size(231, 127)
        Me.Exp8.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Exp8.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.Exp8.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.Exp8.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Exp8.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.Exp8.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Exp8.Style.GradientAngle = 90
        Me.Exp8.TabIndex = 4
        Me.Exp8.Text = "Tables"
        Me.Exp8.TitleStyle.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Exp8.TitleStyle.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Exp8.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.Exp8.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Exp8.TitleStyle.ForeColor.Color = System.Drawing.Color.Black
        Me.Exp8.TitleStyle.GradientAngle = 90
        Me.Exp8.TitleStyle.MarginLeft = 15
        Me.Exp8.TitleText = "Tables"
        '
        'Itm9
        '
        Me.Itm9.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.Itm9.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Itm9.BackgroundStyle.BorderBottomWidth = 1
        Me.Itm9.BackgroundStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.Itm9.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Itm9.BackgroundStyle.BorderLeftWidth = 1
        Me.Itm9.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Itm9.BackgroundStyle.BorderRightWidth = 1
        Me.Itm9.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Itm9.BackgroundStyle.BorderTopWidth = 1
        Me.Itm9.BackgroundStyle.PaddingBottom = 1
        Me.Itm9.BackgroundStyle.PaddingLeft = 1
        Me.Itm9.BackgroundStyle.PaddingRight = 1
        Me.Itm9.BackgroundStyle.PaddingTop = 1
        Me.Itm9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Itm9.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmd713, Me.cmd727, Me.cmd728, Me.cmd740})
        Me.Itm9.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.Itm9.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Itm9.Location = New System.Drawing.Point(0, 26)
        Me.Itm9.Name = "Itm9"
        Me.Itm9.Size = New System.Drawing.Size(231, 101)
        Me.Itm9.TabIndex = 1
        Me.Itm9.Text = "ItemPanel9"
        '
        'cmd713
        '
        Me.cmd713.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd713.Name = "cmd713"
        Me.cmd713.Text = "Chart of Accounts"
        '
        'cmd727
        '
        Me.cmd727.AutoExpandOnClick = True
        Me.cmd727.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd727.Name = "cmd727"
        Me.cmd727.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmd714, Me.cmd715, Me.cmd747})
        Me.cmd727.Text = "VAT"
        '
        'cmd714
        '
        Me.cmd714.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd714.Name = "cmd714"
        Me.cmd714.Text = "VAT Table"
        '
        'cmd715
        '
        Me.cmd715.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd715.Name = "cmd715"
        Me.cmd715.Text = "VAT ID"
        '
        'cmd728
        '
        Me.cmd728.AutoExpandOnClick = True
        Me.cmd728.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd728.Name = "cmd728"
        Me.cmd728.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmd718, Me.cmd716, Me.cmd720, Me.cmd717, Me.cmd719})
        Me.cmd728.Text = "Recording"
        '
        'cmd718
        '
        Me.cmd718.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd718.Name = "cmd718"
        Me.cmd718.Text = "Exchange Rate"
        '
        'cmd716
        '
        Me.cmd716.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd716.Name = "cmd716"
        Me.cmd716.Text = "Standard Text"
        '
        'cmd720
        '
        Me.cmd720.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd720.Name = "cmd720"
        Me.cmd720.Text = "Booking Templates"
        '
        'cmd717
        '
        Me.cmd717.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd717.Name = "cmd717"
        Me.cmd717.Text = "Booking Group"
        '
        'cmd719
        '
        Me.cmd719.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd719.Name = "cmd719"
        Me.cmd719.Text = "Recurring Booking Records"
        Me.cmd719.Visible = False
        '
        'cmd740
        '
        Me.cmd740.AutoExpandOnClick = True
        Me.cmd740.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd740.Name = "cmd740"
        Me.cmd740.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmd741, Me.cmd742})
        Me.cmd740.Text = "ATC"
        '
        'cmd741
        '
        Me.cmd741.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd741.Name = "cmd741"
        Me.cmd741.Text = "Tax Code"
        '
        'cmd742
        '
        Me.cmd742.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd742.Name = "cmd742"
        Me.cmd742.Text = "Tax Code Type"
        '
        'Exp7
        '
        Me.Exp7.CanvasColor = System.Drawing.SystemColors.Control
        Me.Exp7.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Exp7.Controls.Add(Me.Itm8)
        Me.Exp7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Exp7.ExpandOnTitleClick = True
        Me.Exp7.Location = New System.Drawing.Point(0, 148)
        Me.Exp7.Name = "Exp7"
        Me.Exp7.Size = New System.Drawing.Size(231, 217)
        Me.Exp7.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Exp7.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.Exp7.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.Exp7.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Exp7.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.Exp7.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Exp7.Style.GradientAngle = 90
        Me.Exp7.TabIndex = 3
        Me.Exp7.Text = "Reports"
        Me.Exp7.TitleStyle.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Exp7.TitleStyle.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Exp7.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.Exp7.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Exp7.TitleStyle.ForeColor.Color = System.Drawing.Color.Black
        Me.Exp7.TitleStyle.GradientAngle = 90
        Me.Exp7.TitleStyle.MarginLeft = 15
        Me.Exp7.TitleText = "Reports"
        '
        'Itm8
        '
        Me.Itm8.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.Itm8.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Itm8.BackgroundStyle.BorderBottomWidth = 1
        Me.Itm8.BackgroundStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.Itm8.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Itm8.BackgroundStyle.BorderLeftWidth = 1
        Me.Itm8.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Itm8.BackgroundStyle.BorderRightWidth = 1
        Me.Itm8.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Itm8.BackgroundStyle.BorderTopWidth = 1
        Me.Itm8.BackgroundStyle.PaddingBottom = 1
        Me.Itm8.BackgroundStyle.PaddingLeft = 1
        Me.Itm8.BackgroundStyle.PaddingRight = 1
        Me.Itm8.BackgroundStyle.PaddingTop = 1
        Me.Itm8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Itm8.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmd74, Me.cmd75, Me.cmd722, Me.cmd725, Me.cmd72, Me.cmd73, Me.cmd726, Me.cmd729})
        Me.Itm8.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.Itm8.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Itm8.Location = New System.Drawing.Point(0, 26)
        Me.Itm8.Name = "Itm8"
        Me.Itm8.Size = New System.Drawing.Size(231, 191)
        Me.Itm8.TabIndex = 1
        Me.Itm8.Text = "ItemPanel8"
        '
        'cmd74
        '
        Me.cmd74.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd74.Name = "cmd74"
        Me.cmd74.Text = "Balance Sheet"
        '
        'cmd75
        '
        Me.cmd75.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd75.Name = "cmd75"
        Me.cmd75.Text = "Income Sheet"
        '
        'cmd722
        '
        Me.cmd722.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd722.Name = "cmd722"
        Me.cmd722.Text = "Ledgers"
        '
        'cmd725
        '
        Me.cmd725.AutoExpandOnClick = True
        Me.cmd725.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd725.Name = "cmd725"
        Me.cmd725.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmd78, Me.cmd724, Me.cmd79})
        Me.cmd725.Text = "VAT"
        '
        'cmd78
        '
        Me.cmd78.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd78.Name = "cmd78"
        Me.cmd78.Text = "VAT Statement"
        '
        'cmd724
        '
        Me.cmd724.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd724.Name = "cmd724"
        Me.cmd724.Text = "VAT Statement Comparison"
        '
        'cmd79
        '
        Me.cmd79.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd79.Name = "cmd79"
        Me.cmd79.Text = "VAT Codes"
        '
        'cmd72
        '
        Me.cmd72.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd72.Name = "cmd72"
        Me.cmd72.Text = "Chart of Account"
        '
        'cmd73
        '
        Me.cmd73.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd73.Name = "cmd73"
        Me.cmd73.Text = "Budget"
        '
        'cmd726
        '
        Me.cmd726.AutoExpandOnClick = True
        Me.cmd726.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd726.Name = "cmd726"
        Me.cmd726.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmd711, Me.cmd712, Me.cmd737, Me.cmd743})
        Me.cmd726.Text = "Cost Statement"
        '
        'cmd711
        '
        Me.cmd711.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd711.Name = "cmd711"
        Me.cmd711.Text = "Cost Center Statement"
        '
        'cmd712
        '
        Me.cmd712.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd712.Name = "cmd712"
        Me.cmd712.Text = "Cost Object Statement"
        '
        'cmd729
        '
        Me.cmd729.AutoExpandOnClick = True
        Me.cmd729.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd729.Name = "cmd729"
        Me.cmd729.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmd723, Me.cmd710, Me.cmd739})
        Me.cmd729.Text = "Others"
        '
        'cmd723
        '
        Me.cmd723.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd723.Name = "cmd723"
        Me.cmd723.Text = "G/L Journal"
        '
        'cmd710
        '
        Me.cmd710.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd710.Name = "cmd710"
        Me.cmd710.Text = "Print Unbalanced Transactions"
        '
        'cmd739
        '
        Me.cmd739.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd739.Name = "cmd739"
        Me.cmd739.Text = "Monthly Remittance Return"
        '
        'Exp6
        '
        Me.Exp6.CanvasColor = System.Drawing.SystemColors.Control
        Me.Exp6.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.Exp6.Controls.Add(Me.Itm7)
        Me.Exp6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Exp6.ExpandedBounds = New System.Drawing.Rectangle(0, 0, 231, 148)
        Me.Exp6.ExpandOnTitleClick = True
        Me.Exp6.Location = New System.Drawing.Point(0, 0)
        Me.Exp6.Name = "Exp6"
        Me.Exp6.Size = New System.Drawing.Size(231, 148)
        Me.Exp6.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.Exp6.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Exp6.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.Exp6.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.Exp6.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.Exp6.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.Exp6.Style.GradientAngle = 90
        Me.Exp6.TabIndex = 2
        Me.Exp6.Text = "Features"
        Me.Exp6.TitleStyle.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Exp6.TitleStyle.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(206, Byte), Integer), CType(CType(95, Byte), Integer))
        Me.Exp6.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.Exp6.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.Exp6.TitleStyle.ForeColor.Color = System.Drawing.Color.Black
        Me.Exp6.TitleStyle.GradientAngle = 90
        Me.Exp6.TitleStyle.MarginLeft = 15
        Me.Exp6.TitleText = "Features"
        '
        'Itm7
        '
        Me.Itm7.BackgroundStyle.BackColor = System.Drawing.Color.White
        Me.Itm7.BackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Itm7.BackgroundStyle.BorderBottomWidth = 1
        Me.Itm7.BackgroundStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.Itm7.BackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Itm7.BackgroundStyle.BorderLeftWidth = 1
        Me.Itm7.BackgroundStyle.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Itm7.BackgroundStyle.BorderRightWidth = 1
        Me.Itm7.BackgroundStyle.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.Itm7.BackgroundStyle.BorderTopWidth = 1
        Me.Itm7.BackgroundStyle.PaddingBottom = 1
        Me.Itm7.BackgroundStyle.PaddingLeft = 1
        Me.Itm7.BackgroundStyle.PaddingRight = 1
        Me.Itm7.BackgroundStyle.PaddingTop = 1
        Me.Itm7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Itm7.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmd70, Me.cmd746, Me.cmd71, Me.cmd721, Me.cmd730, Me.cmd731})
        Me.Itm7.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        Me.Itm7.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.Itm7.Location = New System.Drawing.Point(0, 26)
        Me.Itm7.Name = "Itm7"
        Me.Itm7.Size = New System.Drawing.Size(231, 122)
        Me.Itm7.TabIndex = 1
        Me.Itm7.Text = "ItemPanel7"
        '
        'cmd70
        '
        Me.cmd70.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd70.Name = "cmd70"
        Me.cmd70.Text = "Recording"
        '
        'cmd71
        '
        Me.cmd71.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd71.Name = "cmd71"
        Me.cmd71.Text = "Book to GL"
        '
        'cmd721
        '
        Me.cmd721.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd721.Name = "cmd721"
        Me.cmd721.Text = "GL Data"
        '
        'cmd730
        '
        Me.cmd730.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd730.Name = "cmd730"
        Me.cmd730.Text = "Yearend Statement"
        '
        'cmd731
        '
        Me.cmd731.AutoExpandOnClick = True
        Me.cmd731.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd731.Name = "cmd731"
        Me.cmd731.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.cmd732, Me.cmd733, Me.cmd736, Me.cmd734, Me.cmd735, Me.cmd738, Me.cmd744, Me.cmd745})
        Me.cmd731.Text = "Others"
        '
        'cmd732
        '
        Me.cmd732.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd732.Name = "cmd732"
        Me.cmd732.Text = "Delete Trial Booking"
        '
        'cmd733
        '
        Me.cmd733.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd733.Name = "cmd733"
        Me.cmd733.Text = "FC Translation"
        '
        'cmd736
        '
        Me.cmd736.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd736.Name = "cmd736"
        Me.cmd736.Text = "Autom. Depreciation"
        '
        'cmd734
        '
        Me.cmd734.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd734.Name = "cmd734"
        Me.cmd734.Text = "Recalculate monthly"
        '
        'cmd735
        '
        Me.cmd735.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.cmd735.Name = "cmd735"
        Me.cmd735.Text = "Remove fixed Vat Records"
        '
        'nav2
        '
        Me.nav2.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        Me.nav2.Checked = True
        Me.nav2.Name = "nav2"
        Me.nav2.OptionGroup = "navBar"
        Me.nav2.Text = "cymerix"
        Me.nav2.Visible = False
        '
        'mnuContext
        '
        Me.mnuContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.EditToolStripMenuItem, Me.DeleteToolStripMenuItem})
        Me.mnuContext.Name = "ContextMenuStrip1"
        Me.mnuContext.Size = New System.Drawing.Size(108, 70)
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.AddToolStripMenuItem.Text = "Add"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'imgStocks
        '
        Me.imgStocks.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgStocks.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgStocks.TransparentColor = System.Drawing.Color.Transparent
        '
        'ButtonItem82
        '
        Me.ButtonItem82.Name = "ButtonItem82"
        Me.ButtonItem82.Text = "Outlook Entry"
        '
        'ntfIcon
        '
        Me.ntfIcon.Icon = CType(resources.GetObject("ntfIcon.Icon"), System.Drawing.Icon)
        Me.ntfIcon.Text = "CRM TAPI"
        '
        'tmr
        '
        Me.tmr.Interval = 500
        '
        'img
        '
        Me.img.ImageStream = CType(resources.GetObject("img.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.img.TransparentColor = System.Drawing.Color.Transparent
        Me.img.Images.SetKeyName(0, "Accesss.png")
        Me.img.Images.SetKeyName(1, "Bitmap.png")
        Me.img.Images.SetKeyName(2, "Default.png")
        Me.img.Images.SetKeyName(3, "Excel.png")
        Me.img.Images.SetKeyName(4, "Flash(flv).png")
        Me.img.Images.SetKeyName(5, "Folder.png")
        Me.img.Images.SetKeyName(6, "Frontpage.png")
        Me.img.Images.SetKeyName(7, "IE(htm-html).png")
        Me.img.Images.SetKeyName(8, "inDesign.png")
        Me.img.Images.SetKeyName(9, "MP(.mov.avi.mp3.divx).png")
        Me.img.Images.SetKeyName(10, "Notepad1.png")
        Me.img.Images.SetKeyName(11, "Outlook.png")
        Me.img.Images.SetKeyName(12, "PDF1.png")
        Me.img.Images.SetKeyName(13, "Photoshop(psd).png")
        Me.img.Images.SetKeyName(14, "Powerpoint.png")
        Me.img.Images.SetKeyName(15, "Publisher.png")
        Me.img.Images.SetKeyName(16, "WindRAR.png")
        Me.img.Images.SetKeyName(17, "Word.png")
        Me.img.Images.SetKeyName(18, "LL.png")
        Me.img.Images.SetKeyName(19, "email.png")
        '
        'rtf
        '
        Me.rtf.Location = New System.Drawing.Point(480, 350)
        Me.rtf.Name = "rtf"
        Me.rtf.Size = New System.Drawing.Size(69, 46)
        Me.rtf.TabIndex = 83
        Me.rtf.Text = ""
        Me.rtf.Visible = False
        '
        'nav
        '
        Me.nav.BackColor = System.Drawing.Color.White
        Me.nav.Controls.Add(Me.Exp8)
        Me.nav.Controls.Add(Me.Exp7)
        Me.nav.Controls.Add(Me.Panel2)
        Me.nav.Controls.Add(Me.Exp6)
        Me.nav.Dock = System.Windows.Forms.DockStyle.Left
        Me.nav.Location = New System.Drawing.Point(0, 49)
        Me.nav.Name = "nav"
        Me.nav.Size = New System.Drawing.Size(231, 692)
        Me.nav.TabIndex = 88
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Panel2.Location = New System.Drawing.Point(4, 472)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(225, 219)
        Me.Panel2.TabIndex = 5
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(231, 49)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 692)
        Me.Splitter1.TabIndex = 89
        Me.Splitter1.TabStop = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 741)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.nav)
        Me.Controls.Add(Me.rtf)
        Me.Controls.Add(Me.tlbr)
        Me.Controls.Add(Me.mnu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.mnu
        Me.Name = "frmMain"
        Me.Text = "Mango 1.0"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.tlbr.ResumeLayout(False)
        Me.tlbr.PerformLayout()
        Me.Exp8.ResumeLayout(False)
        Me.Exp7.ResumeLayout(False)
        Me.Exp6.ResumeLayout(False)
        Me.mnuContext.ResumeLayout(False)
        Me.nav.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
