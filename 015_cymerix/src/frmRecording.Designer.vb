Partial Class frmRecording
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecording))
        Dim DataGridViewCellStyle73 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tabc0 = New System.Windows.Forms.TabControl()
        Me.tbp0 = New System.Windows.Forms.TabPage()
        Me.lst1 = New System.Windows.Forms.ListBox()
        Me.lst5 = New System.Windows.Forms.ListBox()
        Me.lst4 = New System.Windows.Forms.ListBox()
        Me.lst3 = New System.Windows.Forms.ListBox()
        Me.lst2 = New System.Windows.Forms.ListBox()
        Me.lst0 = New System.Windows.Forms.ListBox()
        Me.tbp1 = New System.Windows.Forms.TabPage()
        Me.lst6 = New System.Windows.Forms.ListBox()
        Me.msk1 = New System.Windows.Forms.MaskedTextBox()
        Me.msk0 = New System.Windows.Forms.MaskedTextBox()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.lblVal1 = New System.Windows.Forms.Label()
        Me.lblVal0 = New System.Windows.Forms.Label()
        Me.lkp0 = New System.Windows.Forms.Button()
        Me.lbl10 = New System.Windows.Forms.Label()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.cbo1 = New System.Windows.Forms.ComboBox()
        Me.txt3 = New System.Windows.Forms.TextBox()
        Me.txt8 = New System.Windows.Forms.TextBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.txt7 = New System.Windows.Forms.TextBox()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.lbl9 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.txt9 = New System.Windows.Forms.TextBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.txt10 = New System.Windows.Forms.TextBox()
        Me.txt4 = New System.Windows.Forms.TextBox()
        Me.txt11 = New System.Windows.Forms.TextBox()
        Me.txt6 = New System.Windows.Forms.TextBox()
        Me.txt12 = New System.Windows.Forms.TextBox()
        Me.txt5 = New System.Windows.Forms.TextBox()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.cboVAT = New System.Windows.Forms.ComboBox()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.lkp1 = New System.Windows.Forms.Button()
        Me.cbo0 = New System.Windows.Forms.ComboBox()
        Me.tlbr = New System.Windows.Forms.ToolStrip()
        Me.btn0 = New System.Windows.Forms.ToolStripButton()
        Me.btn1 = New System.Windows.Forms.ToolStripButton()
        Me.btn2 = New System.Windows.Forms.ToolStripButton()
        Me.tss0 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn3 = New System.Windows.Forms.ToolStripButton()
        Me.btn4 = New System.Windows.Forms.ToolStripButton()
        Me.tss1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn15 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.btn15_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn15_1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn15_2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn15_3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn15_4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn15_5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn15_6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn15_7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.btn5 = New System.Windows.Forms.ToolStripButton()
        Me.btn6 = New System.Windows.Forms.ToolStripButton()
        Me.tss2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn7 = New System.Windows.Forms.ToolStripButton()
        Me.btn8 = New System.Windows.Forms.ToolStripButton()
        Me.btn19 = New System.Windows.Forms.ToolStripButton()
        Me.btn12 = New System.Windows.Forms.ToolStripButton()
        Me.tss3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn9 = New System.Windows.Forms.ToolStripButton()
        Me.btn10 = New System.Windows.Forms.ToolStripButton()
        Me.btn11 = New System.Windows.Forms.ToolStripButton()
        Me.tss4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn13 = New System.Windows.Forms.ToolStripButton()
        Me.btn17 = New System.Windows.Forms.ToolStripButton()
        Me.btn14 = New System.Windows.Forms.ToolStripButton()
        Me.btn21 = New System.Windows.Forms.ToolStripButton()
        Me.tss5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn18 = New System.Windows.Forms.ToolStripButton()
        Me.tss6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn16 = New System.Windows.Forms.ToolStripButton()
        Me.tss7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tslbl0 = New System.Windows.Forms.ToolStripLabel()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.lbl14 = New System.Windows.Forms.Label()
        Me.txtS7 = New System.Windows.Forms.TextBox()
        Me.lbl18 = New System.Windows.Forms.Label()
        Me.txtS2 = New System.Windows.Forms.TextBox()
        Me.txtS6 = New System.Windows.Forms.TextBox()
        Me.lbl16 = New System.Windows.Forms.Label()
        Me.txtS3 = New System.Windows.Forms.TextBox()
        Me.lbl12 = New System.Windows.Forms.Label()
        Me.txtS4 = New System.Windows.Forms.TextBox()
        Me.lbl17 = New System.Windows.Forms.Label()
        Me.txtS5 = New System.Windows.Forms.TextBox()
        Me.lbl13 = New System.Windows.Forms.Label()
        Me.txtS0 = New System.Windows.Forms.TextBox()
        Me.lbl11 = New System.Windows.Forms.Label()
        Me.lbl15 = New System.Windows.Forms.Label()
        Me.txtS1 = New System.Windows.Forms.TextBox()
        Me.lbl19 = New System.Windows.Forms.Label()
        Me.lbl20 = New System.Windows.Forms.Label()
        Me.lkp4 = New System.Windows.Forms.Button()
        Me.lkp2 = New System.Windows.Forms.Button()
        Me.lkp5 = New System.Windows.Forms.Button()
        Me.mskS0 = New System.Windows.Forms.MaskedTextBox()
        Me.lbl24 = New System.Windows.Forms.Label()
        Me.mskS3 = New System.Windows.Forms.MaskedTextBox()
        Me.lkp3 = New System.Windows.Forms.Button()
        Me.mskS2 = New System.Windows.Forms.MaskedTextBox()
        Me.lbl23 = New System.Windows.Forms.Label()
        Me.txtS8 = New System.Windows.Forms.TextBox()
        Me.lbl22 = New System.Windows.Forms.Label()
        Me.mskS1 = New System.Windows.Forms.MaskedTextBox()
        Me.lbl21 = New System.Windows.Forms.Label()
        Me.txtS9 = New System.Windows.Forms.TextBox()
        Me.lblFormNum = New System.Windows.Forms.Label()
        Me.grp3 = New System.Windows.Forms.GroupBox()
        Me.lkp15 = New System.Windows.Forms.Button()
        Me.lkp14 = New System.Windows.Forms.Button()
        Me.cmdT = New System.Windows.Forms.Button()
        Me.pnl1 = New System.Windows.Forms.Panel()
        Me.cbo8 = New System.Windows.Forms.ComboBox()
        Me.cbo7 = New System.Windows.Forms.ComboBox()
        Me.lbl60 = New System.Windows.Forms.Label()
        Me.lbl59 = New System.Windows.Forms.Label()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd12 = New System.Windows.Forms.Button()
        Me.lblBlankMask = New System.Windows.Forms.Label()
        Me.exp0 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.chk11 = New System.Windows.Forms.CheckBox()
        Me.cmdSupVouch = New System.Windows.Forms.Button()
        Me.chk7 = New System.Windows.Forms.CheckBox()
        Me.grp = New DevComponents.DotNetBar.Controls.GroupPanel()
        Me.pic = New System.Windows.Forms.PictureBox()
        Me.txtS13 = New System.Windows.Forms.TextBox()
        Me.txtS11 = New System.Windows.Forms.TextBox()
        Me.lbl28 = New System.Windows.Forms.Label()
        Me.txtS14 = New System.Windows.Forms.TextBox()
        Me.lbl29 = New System.Windows.Forms.Label()
        Me.lbl26 = New System.Windows.Forms.Label()
        Me.txtS12 = New System.Windows.Forms.TextBox()
        Me.lbl27 = New System.Windows.Forms.Label()
        Me.txtS10 = New System.Windows.Forms.TextBox()
        Me.lbl25 = New System.Windows.Forms.Label()
        Me.lblValS0 = New System.Windows.Forms.Label()
        Me.chk6 = New System.Windows.Forms.CheckBox()
        Me.chk5 = New System.Windows.Forms.CheckBox()
        Me.chk4 = New System.Windows.Forms.CheckBox()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.pnl = New System.Windows.Forms.Panel()
        Me.tabc1 = New System.Windows.Forms.TabControl()
        Me.tbp2 = New System.Windows.Forms.TabPage()
        Me.tbp3 = New System.Windows.Forms.TabPage()
        Me.tabc2 = New System.Windows.Forms.TabControl()
        Me.tbp5 = New System.Windows.Forms.TabPage()
        Me.lstSB1 = New System.Windows.Forms.ListBox()
        Me.lstSB2 = New System.Windows.Forms.ListBox()
        Me.lstSB0 = New System.Windows.Forms.ListBox()
        Me.lstSB3 = New System.Windows.Forms.ListBox()
        Me.lstSB4 = New System.Windows.Forms.ListBox()
        Me.lstSB5 = New System.Windows.Forms.ListBox()
        Me.tbp6 = New System.Windows.Forms.TabPage()
        Me.lstSB6 = New System.Windows.Forms.ListBox()
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.cbo9 = New System.Windows.Forms.ComboBox()
        Me.lbl61 = New System.Windows.Forms.Label()
        Me.pnl5 = New System.Windows.Forms.Panel()
        Me.SB_Label14 = New System.Windows.Forms.Label()
        Me.lbl57 = New System.Windows.Forms.Label()
        Me.lbl56 = New System.Windows.Forms.Label()
        Me.lbl55 = New System.Windows.Forms.Label()
        Me.lbl54 = New System.Windows.Forms.Label()
        Me.lbl40 = New System.Windows.Forms.Label()
        Me.lbl39 = New System.Windows.Forms.Label()
        Me.lbl38 = New System.Windows.Forms.Label()
        Me.SB_Label19 = New System.Windows.Forms.Label()
        Me.SB_Label18 = New System.Windows.Forms.Label()
        Me.SB_Label17 = New System.Windows.Forms.Label()
        Me.SB_Label16 = New System.Windows.Forms.Label()
        Me.SB_Label15 = New System.Windows.Forms.Label()
        Me.SB_Label10 = New System.Windows.Forms.Label()
        Me.SB_Label11 = New System.Windows.Forms.Label()
        Me.SB_Label13 = New System.Windows.Forms.Label()
        Me.SB_Label12 = New System.Windows.Forms.Label()
        Me.lbl52 = New System.Windows.Forms.Label()
        Me.lbl53 = New System.Windows.Forms.Label()
        Me.msk5 = New System.Windows.Forms.MaskedTextBox()
        Me.txtSB10 = New System.Windows.Forms.TextBox()
        Me.lkp13 = New System.Windows.Forms.Button()
        Me.lbl51 = New System.Windows.Forms.Label()
        Me.msk4 = New System.Windows.Forms.MaskedTextBox()
        Me.lbl50 = New System.Windows.Forms.Label()
        Me.lkp12 = New System.Windows.Forms.Button()
        Me.lblSequence = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmd10 = New System.Windows.Forms.Button()
        Me.cmd11 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmd4 = New System.Windows.Forms.Button()
        Me.txtSB0 = New System.Windows.Forms.TextBox()
        Me.txtSB1 = New System.Windows.Forms.TextBox()
        Me.txtSB5 = New System.Windows.Forms.TextBox()
        Me.txtSB4 = New System.Windows.Forms.TextBox()
        Me.lbl33 = New System.Windows.Forms.Label()
        Me.lbl34 = New System.Windows.Forms.Label()
        Me.cbo5 = New System.Windows.Forms.ComboBox()
        Me.txtSB3 = New System.Windows.Forms.TextBox()
        Me.txtSB8 = New System.Windows.Forms.TextBox()
        Me.txtSB2 = New System.Windows.Forms.TextBox()
        Me.lbl36 = New System.Windows.Forms.Label()
        Me.lbl35 = New System.Windows.Forms.Label()
        Me.cboSBVAT = New System.Windows.Forms.ComboBox()
        Me.lbl37 = New System.Windows.Forms.Label()
        Me.txtSB9 = New System.Windows.Forms.TextBox()
        Me.cbo4 = New System.Windows.Forms.ComboBox()
        Me.txtSB7 = New System.Windows.Forms.TextBox()
        Me.txtSB6 = New System.Windows.Forms.TextBox()
        Me.lbl32 = New System.Windows.Forms.Label()
        Me.tbp4 = New System.Windows.Forms.TabPage()
        Me.lbl58 = New System.Windows.Forms.Label()
        Me.cbo6 = New System.Windows.Forms.ComboBox()
        Me.cmd13 = New System.Windows.Forms.Button()
        Me.cmd7 = New System.Windows.Forms.Button()
        Me.cmd8 = New System.Windows.Forms.Button()
        Me.cmd9 = New System.Windows.Forms.Button()
        Me.pnl4 = New System.Windows.Forms.Panel()
        Me.chk10 = New System.Windows.Forms.CheckBox()
        Me.chk9 = New System.Windows.Forms.CheckBox()
        Me.txtR6 = New System.Windows.Forms.TextBox()
        Me.opt0 = New System.Windows.Forms.RadioButton()
        Me.lbl48 = New System.Windows.Forms.Label()
        Me.cmd5 = New System.Windows.Forms.Button()
        Me.cmd6 = New System.Windows.Forms.Button()
        Me.lbl49 = New System.Windows.Forms.Label()
        Me.chk8 = New System.Windows.Forms.CheckBox()
        Me.cbo3 = New System.Windows.Forms.ComboBox()
        Me.msk3 = New System.Windows.Forms.MaskedTextBox()
        Me.lkp10 = New System.Windows.Forms.Button()
        Me.opt1 = New System.Windows.Forms.RadioButton()
        Me.lkp11 = New System.Windows.Forms.Button()
        Me.msk2 = New System.Windows.Forms.MaskedTextBox()
        Me.pnl3 = New System.Windows.Forms.Panel()
        Me.cbo11 = New System.Windows.Forms.ComboBox()
        Me.cbo10 = New System.Windows.Forms.ComboBox()
        Me.txtR14 = New System.Windows.Forms.TextBox()
        Me.vsBookText = New System.Windows.Forms.VScrollBar()
        Me.lbl63 = New System.Windows.Forms.Label()
        Me.lbl62 = New System.Windows.Forms.Label()
        Me.lkp9 = New System.Windows.Forms.Button()
        Me.lkp8 = New System.Windows.Forms.Button()
        Me.lkp7 = New System.Windows.Forms.Button()
        Me.lkp6 = New System.Windows.Forms.Button()
        Me.lbl46 = New System.Windows.Forms.Label()
        Me.txtR8 = New System.Windows.Forms.TextBox()
        Me.txtR13 = New System.Windows.Forms.TextBox()
        Me.cbo2 = New System.Windows.Forms.ComboBox()
        Me.lbl31 = New System.Windows.Forms.Label()
        Me.lbl30 = New System.Windows.Forms.Label()
        Me.cboRVAT = New System.Windows.Forms.ComboBox()
        Me.txtR7 = New System.Windows.Forms.TextBox()
        Me.txtR4 = New System.Windows.Forms.TextBox()
        Me.txtR5 = New System.Windows.Forms.TextBox()
        Me.lbl45 = New System.Windows.Forms.Label()
        Me.txtR3 = New System.Windows.Forms.TextBox()
        Me.lbl44 = New System.Windows.Forms.Label()
        Me.txtR12 = New System.Windows.Forms.TextBox()
        Me.txtR10 = New System.Windows.Forms.TextBox()
        Me.txtR11 = New System.Windows.Forms.TextBox()
        Me.txtR9 = New System.Windows.Forms.TextBox()
        Me.txtR1 = New System.Windows.Forms.TextBox()
        Me.lbl43 = New System.Windows.Forms.Label()
        Me.txtR0 = New System.Windows.Forms.TextBox()
        Me.lbl42 = New System.Windows.Forms.Label()
        Me.txtR2 = New System.Windows.Forms.TextBox()
        Me.lbl41 = New System.Windows.Forms.Label()
        Me.lbl47 = New System.Windows.Forms.Label()
        Me.grd1 = New System.Windows.Forms.DataGridView()
        Me.mnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnu0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnu9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.exp2 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.chk0 = New System.Windows.Forms.CheckBox()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.lblFirstBalance = New System.Windows.Forms.Label()
        Me.lblFirstCredit = New System.Windows.Forms.Label()
        Me.lblFirstDebit = New System.Windows.Forms.Label()
        Me.lblTNr = New System.Windows.Forms.Label()
        Me.lblVoucher = New System.Windows.Forms.Label()
        Me.lblAmounts = New System.Windows.Forms.Label()
        Me.lblAmounts1 = New System.Windows.Forms.Label()
        Me.ChkSingleBooking = New System.Windows.Forms.CheckBox()
        Me.chkEditSplit = New System.Windows.Forms.CheckBox()
        Me.chkVATCalc = New System.Windows.Forms.CheckBox()
        Me.lblFlag0 = New System.Windows.Forms.Label()
        Me.lblFlag1 = New System.Windows.Forms.Label()
        Me.lblMode = New System.Windows.Forms.Label()
        Me.lblVAT0 = New System.Windows.Forms.Label()
        Me.lblVAT1 = New System.Windows.Forms.Label()
        Me.lblVAT2 = New System.Windows.Forms.Label()
        Me.lblVAT3 = New System.Windows.Forms.Label()
        Me.ChkSingleOpen = New System.Windows.Forms.CheckBox()
        Me.lblOption = New System.Windows.Forms.Label()
        Me.chkSingleAllDel = New System.Windows.Forms.CheckBox()
        Me.tmr = New System.Windows.Forms.Timer(Me.components)
        Me.superToolTip = New DevComponents.DotNetBar.SuperTooltip()
        Me.pnl2 = New System.Windows.Forms.Panel()
        Me.lstTrans = New System.Windows.Forms.ListBox()
        Me.grd2 = New System.Windows.Forms.DataGridView()
        Me.ChkClearEntryForm = New System.Windows.Forms.CheckBox()
        Me.grd0 = New System.Windows.Forms.DataGridView()
        Me.exp1 = New DevComponents.DotNetBar.ExpandablePanel()
        Me.tabc0.SuspendLayout()
        Me.tbp0.SuspendLayout()
        Me.tbp1.SuspendLayout()
        Me.tlbr.SuspendLayout()
        Me.grp3.SuspendLayout()
        Me.pnl1.SuspendLayout()
        Me.exp0.SuspendLayout()
        Me.grp.SuspendLayout()
        CType(Me.pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl.SuspendLayout()
        Me.tabc1.SuspendLayout()
        Me.tbp2.SuspendLayout()
        Me.tbp3.SuspendLayout()
        Me.tabc2.SuspendLayout()
        Me.tbp5.SuspendLayout()
        Me.tbp6.SuspendLayout()
        Me.grp0.SuspendLayout()
        Me.pnl5.SuspendLayout()
        Me.tbp4.SuspendLayout()
        Me.pnl4.SuspendLayout()
        Me.pnl3.SuspendLayout()
        CType(Me.grd1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnu.SuspendLayout()
        Me.pnl2.SuspendLayout()
        CType(Me.grd2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabc0
        '
        Me.tabc0.Controls.Add(Me.tbp0)
        Me.tabc0.Controls.Add(Me.tbp1)
        Me.tabc0.ItemSize = New System.Drawing.Size(110, 22)
        Me.tabc0.Location = New System.Drawing.Point(524, 8)
        Me.tabc0.Name = "tabc0"
        Me.tabc0.SelectedIndex = 0
        Me.tabc0.Size = New System.Drawing.Size(520, 182)
        Me.tabc0.TabIndex = 800
        '
        'tbp0
        '
        Me.tbp0.Controls.Add(Me.lst1)
        Me.tbp0.Controls.Add(Me.lst5)
        Me.tbp0.Controls.Add(Me.lst4)
        Me.tbp0.Controls.Add(Me.lst3)
        Me.tbp0.Controls.Add(Me.lst2)
        Me.tbp0.Controls.Add(Me.lst0)
        Me.tbp0.Location = New System.Drawing.Point(4, 26)
        Me.tbp0.Name = "tbp0"
        Me.tbp0.Padding = New System.Windows.Forms.Padding(3)
        Me.tbp0.Size = New System.Drawing.Size(512, 152)
        Me.tbp0.TabIndex = 0
        Me.tbp0.Text = "Accounts"
        Me.tbp0.UseVisualStyleBackColor = True
        '
        'lst1
        '
        Me.lst1.FormattingEnabled = True
        Me.lst1.Location = New System.Drawing.Point(6, 8)
        Me.lst1.Name = "lst1"
        Me.lst1.Size = New System.Drawing.Size(489, 134)
        Me.lst1.TabIndex = 811
        Me.lst1.Visible = False
        '
        'lst5
        '
        Me.lst5.FormattingEnabled = True
        Me.lst5.Location = New System.Drawing.Point(6, 8)
        Me.lst5.Name = "lst5"
        Me.lst5.Size = New System.Drawing.Size(489, 134)
        Me.lst5.TabIndex = 807
        Me.lst5.Visible = False
        '
        'lst4
        '
        Me.lst4.FormattingEnabled = True
        Me.lst4.Location = New System.Drawing.Point(6, 8)
        Me.lst4.Name = "lst4"
        Me.lst4.Size = New System.Drawing.Size(489, 134)
        Me.lst4.TabIndex = 806
        Me.lst4.Visible = False
        '
        'lst3
        '
        Me.lst3.FormattingEnabled = True
        Me.lst3.Location = New System.Drawing.Point(6, 8)
        Me.lst3.Name = "lst3"
        Me.lst3.Size = New System.Drawing.Size(489, 134)
        Me.lst3.TabIndex = 805
        Me.lst3.Visible = False
        '
        'lst2
        '
        Me.lst2.FormattingEnabled = True
        Me.lst2.Location = New System.Drawing.Point(6, 8)
        Me.lst2.Name = "lst2"
        Me.lst2.Size = New System.Drawing.Size(489, 134)
        Me.lst2.TabIndex = 803
        Me.lst2.Visible = False
        '
        'lst0
        '
        Me.lst0.FormattingEnabled = True
        Me.lst0.Location = New System.Drawing.Point(6, 8)
        Me.lst0.Name = "lst0"
        Me.lst0.Size = New System.Drawing.Size(489, 134)
        Me.lst0.TabIndex = 20
        '
        'tbp1
        '
        Me.tbp1.Controls.Add(Me.lst6)
        Me.tbp1.Location = New System.Drawing.Point(4, 26)
        Me.tbp1.Name = "tbp1"
        Me.tbp1.Padding = New System.Windows.Forms.Padding(3)
        Me.tbp1.Size = New System.Drawing.Size(512, 152)
        Me.tbp1.TabIndex = 1
        Me.tbp1.Text = "Booking Templates"
        Me.tbp1.UseVisualStyleBackColor = True
        '
        'lst6
        '
        Me.lst6.FormattingEnabled = True
        Me.lst6.Location = New System.Drawing.Point(6, 8)
        Me.lst6.Name = "lst6"
        Me.lst6.Size = New System.Drawing.Size(498, 134)
        Me.lst6.TabIndex = 22
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(309, 80)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(72, 20)
        Me.msk1.TabIndex = 4
        Me.msk1.ValidatingType = GetType(Date)
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(111, 12)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(72, 20)
        Me.msk0.TabIndex = 0
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(6, 16)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(75, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "Booking Date:"
        '
        'lblVal1
        '
        Me.lblVal1.ForeColor = System.Drawing.Color.Blue
        Me.lblVal1.Location = New System.Drawing.Point(411, 61)
        Me.lblVal1.Name = "lblVal1"
        Me.lblVal1.Size = New System.Drawing.Size(90, 15)
        Me.lblVal1.TabIndex = 528
        Me.lblVal1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVal0
        '
        Me.lblVal0.ForeColor = System.Drawing.Color.Blue
        Me.lblVal0.Location = New System.Drawing.Point(411, 38)
        Me.lblVal0.Name = "lblVal0"
        Me.lblVal0.Size = New System.Drawing.Size(90, 15)
        Me.lblVal0.TabIndex = 527
        Me.lblVal0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(183, 12)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 1
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(450, 15)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(46, 13)
        Me.lbl10.TabIndex = 526
        Me.lbl10.Text = "Balance"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(5, 2)
        Me.txt0.MaxLength = 10
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(96, 20)
        Me.txt0.TabIndex = 0
        Me.txt0.Tag = ""
        Me.txt0.Visible = False
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(6, 177)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(90, 13)
        Me.lbl7.TabIndex = 525
        Me.lbl7.Text = "Foreign Currency:"
        Me.lbl7.Visible = False
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(6, 39)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(63, 13)
        Me.lbl1.TabIndex = 454
        Me.lbl1.Text = "Debit-Acct.:"
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(6, 154)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(84, 13)
        Me.lbl6.TabIndex = 524
        Me.lbl6.Text = "Exchange Rate:"
        Me.lbl6.Visible = False
        '
        'cbo1
        '
        Me.cbo1.Enabled = False
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(210, 168)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(96, 21)
        Me.cbo1.TabIndex = 14
        Me.cbo1.Visible = False
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(111, 102)
        Me.txt3.MaxLength = 50
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(294, 20)
        Me.txt3.TabIndex = 5
        '
        'txt8
        '
        Me.txt8.Location = New System.Drawing.Point(111, 168)
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(96, 20)
        Me.txt8.TabIndex = 13
        Me.txt8.Tag = "4"
        Me.txt8.Visible = False
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(6, 108)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(73, 13)
        Me.lbl4.TabIndex = 473
        Me.lbl4.Text = "Booking Text:"
        '
        'txt7
        '
        Me.txt7.Location = New System.Drawing.Point(111, 146)
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(96, 20)
        Me.txt7.TabIndex = 12
        Me.txt7.Tag = "594"
        Me.txt7.Visible = False
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(209, 19)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(21, 13)
        Me.lbl8.TabIndex = 501
        Me.lbl8.Text = "CC"
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(6, 131)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(72, 13)
        Me.lbl5.TabIndex = 519
        Me.lbl5.Text = "Amount/VAT:"
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(306, 19)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(22, 13)
        Me.lbl9.TabIndex = 502
        Me.lbl9.Text = "CO"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(6, 85)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(100, 13)
        Me.lbl3.TabIndex = 518
        Me.lbl3.Text = "Voucher/Grp/Date:"
        '
        'txt9
        '
        Me.txt9.Location = New System.Drawing.Point(104, 2)
        Me.txt9.MaxLength = 10
        Me.txt9.Name = "txt9"
        Me.txt9.Size = New System.Drawing.Size(96, 20)
        Me.txt9.TabIndex = 1
        Me.txt9.Tag = ""
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(6, 62)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(65, 13)
        Me.lbl2.TabIndex = 517
        Me.lbl2.Text = "Credit-Acct.:"
        '
        'txt10
        '
        Me.txt10.Location = New System.Drawing.Point(203, 2)
        Me.txt10.MaxLength = 10
        Me.txt10.Name = "txt10"
        Me.txt10.Size = New System.Drawing.Size(96, 20)
        Me.txt10.TabIndex = 2
        Me.txt10.Tag = ""
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(111, 124)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(96, 20)
        Me.txt4.TabIndex = 6
        Me.txt4.Tag = "4"
        '
        'txt11
        '
        Me.txt11.Location = New System.Drawing.Point(104, 25)
        Me.txt11.MaxLength = 10
        Me.txt11.Name = "txt11"
        Me.txt11.Size = New System.Drawing.Size(96, 20)
        Me.txt11.TabIndex = 4
        Me.txt11.Tag = ""
        '
        'txt6
        '
        Me.txt6.Location = New System.Drawing.Point(309, 124)
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(96, 20)
        Me.txt6.TabIndex = 10
        Me.txt6.Tag = "4"
        Me.txt6.Visible = False
        '
        'txt12
        '
        Me.txt12.Location = New System.Drawing.Point(203, 25)
        Me.txt12.MaxLength = 10
        Me.txt12.Name = "txt12"
        Me.txt12.Size = New System.Drawing.Size(96, 20)
        Me.txt12.TabIndex = 5
        Me.txt12.Tag = ""
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(210, 124)
        Me.txt5.MaxLength = 4
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(96, 20)
        Me.txt5.TabIndex = 9
        Me.txt5.Tag = "311"
        Me.txt5.Visible = False
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(5, 25)
        Me.txt1.MaxLength = 10
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(96, 20)
        Me.txt1.TabIndex = 3
        Me.txt1.Tag = ""
        Me.txt1.Visible = False
        '
        'cboVAT
        '
        Me.cboVAT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVAT.FormattingEnabled = True
        Me.cboVAT.Location = New System.Drawing.Point(407, 124)
        Me.cboVAT.Name = "cboVAT"
        Me.cboVAT.Size = New System.Drawing.Size(57, 21)
        Me.cboVAT.TabIndex = 11
        Me.cboVAT.Visible = False
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(111, 80)
        Me.txt2.MaxLength = 10
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(96, 20)
        Me.txt2.TabIndex = 2
        Me.txt2.Tag = "5A0"
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(381, 80)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 6
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'cbo0
        '
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(210, 80)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(96, 21)
        Me.cbo0.TabIndex = 3
        '
        'tlbr
        '
        Me.tlbr.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tlbr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn0, Me.btn1, Me.btn2, Me.tss0, Me.btn3, Me.btn4, Me.tss1, Me.btn15, Me.btn5, Me.btn6, Me.tss2, Me.btn7, Me.btn8, Me.btn19, Me.btn12, Me.tss3, Me.btn9, Me.btn10, Me.btn11, Me.tss4, Me.btn13, Me.btn17, Me.btn14, Me.btn21, Me.tss5, Me.btn18, Me.tss6, Me.btn16, Me.tss7, Me.tslbl0})
        Me.tlbr.Location = New System.Drawing.Point(0, 0)
        Me.tlbr.Name = "tlbr"
        Me.tlbr.Size = New System.Drawing.Size(1151, 25)
        Me.tlbr.TabIndex = 14
        Me.tlbr.Text = "ToolStrip1"
        '
        'btn0
        '
        Me.btn0.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn0.Image = CType(resources.GetObject("btn0.Image"), System.Drawing.Image)
        Me.btn0.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(23, 22)
        Me.btn0.Text = "New"
        Me.btn0.Visible = False
        '
        'btn1
        '
        Me.btn1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn1.Image = CType(resources.GetObject("btn1.Image"), System.Drawing.Image)
        Me.btn1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(23, 22)
        Me.btn1.Text = "Open"
        '
        'btn2
        '
        Me.btn2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn2.Image = CType(resources.GetObject("btn2.Image"), System.Drawing.Image)
        Me.btn2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(23, 22)
        Me.btn2.Text = "Delete"
        '
        'tss0
        '
        Me.tss0.Name = "tss0"
        Me.tss0.Size = New System.Drawing.Size(6, 25)
        Me.tss0.Visible = False
        '
        'btn3
        '
        Me.btn3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn3.Image = CType(resources.GetObject("btn3.Image"), System.Drawing.Image)
        Me.btn3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(23, 22)
        Me.btn3.Text = "Preview"
        Me.btn3.Visible = False
        '
        'btn4
        '
        Me.btn4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn4.Image = CType(resources.GetObject("btn4.Image"), System.Drawing.Image)
        Me.btn4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(23, 22)
        Me.btn4.Text = "Print"
        Me.btn4.Visible = False
        '
        'tss1
        '
        Me.tss1.Name = "tss1"
        Me.tss1.Size = New System.Drawing.Size(6, 25)
        '
        'btn15
        '
        Me.btn15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn15.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn15_0, Me.btn15_1, Me.btn15_2, Me.btn15_3, Me.btn15_4, Me.btn15_5, Me.btn15_6, Me.btn15_7})
        Me.btn15.Image = CType(resources.GetObject("btn15.Image"), System.Drawing.Image)
        Me.btn15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn15.Name = "btn15"
        Me.btn15.Size = New System.Drawing.Size(29, 22)
        Me.btn15.Text = "Options"
        '
        'btn15_0
        '
        Me.btn15_0.CheckOnClick = True
        Me.btn15_0.Name = "btn15_0"
        Me.btn15_0.Size = New System.Drawing.Size(260, 22)
        Me.btn15_0.Text = "&Show Balance"
        '
        'btn15_1
        '
        Me.btn15_1.Checked = True
        Me.btn15_1.CheckOnClick = True
        Me.btn15_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btn15_1.Name = "btn15_1"
        Me.btn15_1.Size = New System.Drawing.Size(260, 22)
        Me.btn15_1.Text = "&Auto VAT booking"
        '
        'btn15_2
        '
        Me.btn15_2.CheckOnClick = True
        Me.btn15_2.Name = "btn15_2"
        Me.btn15_2.Size = New System.Drawing.Size(260, 22)
        Me.btn15_2.Text = "&Don't cancel Detailfields"
        '
        'btn15_3
        '
        Me.btn15_3.Checked = True
        Me.btn15_3.CheckOnClick = True
        Me.btn15_3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btn15_3.Name = "btn15_3"
        Me.btn15_3.Size = New System.Drawing.Size(260, 22)
        Me.btn15_3.Text = "Round &VAT Amount"
        '
        'btn15_4
        '
        Me.btn15_4.Checked = True
        Me.btn15_4.CheckOnClick = True
        Me.btn15_4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btn15_4.Name = "btn15_4"
        Me.btn15_4.Size = New System.Drawing.Size(260, 22)
        Me.btn15_4.Text = "&Counter for Voucher"
        '
        'btn15_5
        '
        Me.btn15_5.Name = "btn15_5"
        Me.btn15_5.Size = New System.Drawing.Size(260, 22)
        Me.btn15_5.Text = "&Don't Clear Detail fields"
        '
        'btn15_6
        '
        Me.btn15_6.Checked = True
        Me.btn15_6.CheckOnClick = True
        Me.btn15_6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.btn15_6.Name = "btn15_6"
        Me.btn15_6.Size = New System.Drawing.Size(260, 22)
        Me.btn15_6.Text = "Don't us&e auto Search for Accounts"
        '
        'btn15_7
        '
        Me.btn15_7.Name = "btn15_7"
        Me.btn15_7.Size = New System.Drawing.Size(260, 22)
        Me.btn15_7.Text = "Always fix &FC Amount"
        '
        'btn5
        '
        Me.btn5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn5.Enabled = False
        Me.btn5.Image = CType(resources.GetObject("btn5.Image"), System.Drawing.Image)
        Me.btn5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(23, 22)
        Me.btn5.Text = "&Print Ledger"
        Me.btn5.Visible = False
        '
        'btn6
        '
        Me.btn6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn6.Image = CType(resources.GetObject("btn6.Image"), System.Drawing.Image)
        Me.btn6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(23, 22)
        Me.btn6.Text = "Print G/L Journal"
        Me.btn6.Visible = False
        '
        'tss2
        '
        Me.tss2.Name = "tss2"
        Me.tss2.Size = New System.Drawing.Size(6, 25)
        Me.tss2.Visible = False
        '
        'btn7
        '
        Me.btn7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn7.Enabled = False
        Me.btn7.Image = CType(resources.GetObject("btn7.Image"), System.Drawing.Image)
        Me.btn7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(23, 22)
        Me.btn7.Text = "Exchange"
        '
        'btn8
        '
        Me.btn8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn8.Enabled = False
        Me.btn8.Image = CType(resources.GetObject("btn8.Image"), System.Drawing.Image)
        Me.btn8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(23, 22)
        Me.btn8.Text = "Copy and Exchange"
        '
        'btn19
        '
        Me.btn19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn19.Enabled = False
        Me.btn19.Image = CType(resources.GetObject("btn19.Image"), System.Drawing.Image)
        Me.btn19.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn19.Name = "btn19"
        Me.btn19.Size = New System.Drawing.Size(23, 22)
        Me.btn19.Text = "Copy Booking Record"
        '
        'btn12
        '
        Me.btn12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn12.Enabled = False
        Me.btn12.Image = CType(resources.GetObject("btn12.Image"), System.Drawing.Image)
        Me.btn12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn12.Name = "btn12"
        Me.btn12.Size = New System.Drawing.Size(23, 22)
        Me.btn12.Text = "Save as Booking Templates"
        '
        'tss3
        '
        Me.tss3.Name = "tss3"
        Me.tss3.Size = New System.Drawing.Size(6, 25)
        '
        'btn9
        '
        Me.btn9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn9.Image = CType(resources.GetObject("btn9.Image"), System.Drawing.Image)
        Me.btn9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(23, 22)
        Me.btn9.Text = "Edit Filter"
        '
        'btn10
        '
        Me.btn10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn10.Image = CType(resources.GetObject("btn10.Image"), System.Drawing.Image)
        Me.btn10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn10.Name = "btn10"
        Me.btn10.Size = New System.Drawing.Size(23, 22)
        Me.btn10.Text = "Edit Sort"
        '
        'btn11
        '
        Me.btn11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn11.Image = CType(resources.GetObject("btn11.Image"), System.Drawing.Image)
        Me.btn11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn11.Name = "btn11"
        Me.btn11.Size = New System.Drawing.Size(23, 22)
        Me.btn11.Text = "Show all records"
        '
        'tss4
        '
        Me.tss4.Name = "tss4"
        Me.tss4.Size = New System.Drawing.Size(6, 25)
        '
        'btn13
        '
        Me.btn13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn13.Image = CType(resources.GetObject("btn13.Image"), System.Drawing.Image)
        Me.btn13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn13.Name = "btn13"
        Me.btn13.Size = New System.Drawing.Size(23, 22)
        Me.btn13.Text = "Book Standing Orders"
        Me.btn13.Visible = False
        '
        'btn17
        '
        Me.btn17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn17.Image = CType(resources.GetObject("btn17.Image"), System.Drawing.Image)
        Me.btn17.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn17.Name = "btn17"
        Me.btn17.Size = New System.Drawing.Size(23, 22)
        Me.btn17.Text = "Import Data"
        '
        'btn14
        '
        Me.btn14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn14.Image = CType(resources.GetObject("btn14.Image"), System.Drawing.Image)
        Me.btn14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn14.Name = "btn14"
        Me.btn14.Size = New System.Drawing.Size(23, 22)
        Me.btn14.Text = "Import Excel"
        '
        'btn21
        '
        Me.btn21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn21.Image = CType(resources.GetObject("btn21.Image"), System.Drawing.Image)
        Me.btn21.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn21.Name = "btn21"
        Me.btn21.Size = New System.Drawing.Size(23, 22)
        Me.btn21.Text = "Export to Excel"
        Me.btn21.Visible = True
        '
        'tss5
        '
        Me.tss5.Name = "tss5"
        Me.tss5.Size = New System.Drawing.Size(6, 25)
        '
        'btn18
        '
        Me.btn18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn18.Image = CType(resources.GetObject("btn18.Image"), System.Drawing.Image)
        Me.btn18.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn18.Name = "btn18"
        Me.btn18.Size = New System.Drawing.Size(23, 22)
        Me.btn18.Text = "Transcient Booking"
        '
        'tss6
        '
        Me.tss6.Name = "tss6"
        Me.tss6.Size = New System.Drawing.Size(6, 25)
        '
        'btn16
        '
        Me.btn16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn16.Enabled = False
        Me.btn16.Image = CType(resources.GetObject("btn16.Image"), System.Drawing.Image)
        Me.btn16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn16.Name = "btn16"
        Me.btn16.Size = New System.Drawing.Size(23, 22)
        Me.btn16.Text = "Single Booking"
        Me.btn16.Visible = True
        '
        'tss7
        '
        Me.tss7.Name = "tss7"
        Me.tss7.Size = New System.Drawing.Size(6, 25)
        Me.tss7.Visible = False
        '
        'tslbl0
        '
        Me.tslbl0.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tslbl0.ForeColor = System.Drawing.Color.DarkBlue
        Me.tslbl0.Name = "tslbl0"
        Me.tslbl0.Size = New System.Drawing.Size(99, 22)
        Me.tslbl0.Text = "Working Year"
        Me.tslbl0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmd3
        '
        Me.cmd3.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd3.Location = New System.Drawing.Point(1030, 57)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(114, 23)
        Me.cmd3.TabIndex = 23
        Me.cmd3.Text = "&Search"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd2.Location = New System.Drawing.Point(1030, 34)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(114, 23)
        Me.cmd2.TabIndex = 22
        Me.cmd2.Text = "&More Filters"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'lbl14
        '
        Me.lbl14.AutoSize = True
        Me.lbl14.Location = New System.Drawing.Point(917, 50)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.Size = New System.Drawing.Size(86, 13)
        Me.lbl14.TabIndex = 516
        Me.lbl14.Text = "Transaction No.:"
        Me.lbl14.Visible = False
        '
        'txtS7
        '
        Me.txtS7.Location = New System.Drawing.Point(914, 45)
        Me.txtS7.MaxLength = 10
        Me.txtS7.Name = "txtS7"
        Me.txtS7.Size = New System.Drawing.Size(91, 20)
        Me.txtS7.TabIndex = 7
        Me.txtS7.Tag = "5A0"
        Me.txtS7.Visible = False
        '
        'lbl18
        '
        Me.lbl18.AutoSize = True
        Me.lbl18.Location = New System.Drawing.Point(890, 50)
        Me.lbl18.Name = "lbl18"
        Me.lbl18.Size = New System.Drawing.Size(19, 13)
        Me.lbl18.TabIndex = 514
        Me.lbl18.Text = "to:"
        Me.lbl18.Visible = False
        '
        'txtS2
        '
        Me.txtS2.Location = New System.Drawing.Point(95, 51)
        Me.txtS2.MaxLength = 10
        Me.txtS2.Name = "txtS2"
        Me.txtS2.Size = New System.Drawing.Size(91, 20)
        Me.txtS2.TabIndex = 2
        Me.txtS2.Tag = "61"
        '
        'txtS6
        '
        Me.txtS6.Location = New System.Drawing.Point(1003, 80)
        Me.txtS6.MaxLength = 10
        Me.txtS6.Name = "txtS6"
        Me.txtS6.Size = New System.Drawing.Size(91, 20)
        Me.txtS6.TabIndex = 6
        Me.txtS6.Tag = "5A0"
        Me.txtS6.Visible = False
        '
        'lbl16
        '
        Me.lbl16.AutoSize = True
        Me.lbl16.Location = New System.Drawing.Point(195, 55)
        Me.lbl16.Name = "lbl16"
        Me.lbl16.Size = New System.Drawing.Size(19, 13)
        Me.lbl16.TabIndex = 492
        Me.lbl16.Text = "to:"
        '
        'txtS3
        '
        Me.txtS3.Location = New System.Drawing.Point(219, 51)
        Me.txtS3.MaxLength = 10
        Me.txtS3.Name = "txtS3"
        Me.txtS3.Size = New System.Drawing.Size(91, 20)
        Me.txtS3.TabIndex = 3
        Me.txtS3.Tag = "61"
        '
        'lbl12
        '
        Me.lbl12.AutoSize = True
        Me.lbl12.Location = New System.Drawing.Point(9, 55)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(63, 13)
        Me.lbl12.TabIndex = 494
        Me.lbl12.Text = "Debit-Acct.:"
        '
        'txtS4
        '
        Me.txtS4.Location = New System.Drawing.Point(95, 72)
        Me.txtS4.MaxLength = 10
        Me.txtS4.Name = "txtS4"
        Me.txtS4.Size = New System.Drawing.Size(91, 20)
        Me.txtS4.TabIndex = 4
        Me.txtS4.Tag = "61"
        '
        'lbl17
        '
        Me.lbl17.AutoSize = True
        Me.lbl17.Location = New System.Drawing.Point(195, 76)
        Me.lbl17.Name = "lbl17"
        Me.lbl17.Size = New System.Drawing.Size(19, 13)
        Me.lbl17.TabIndex = 496
        Me.lbl17.Text = "to:"
        '
        'txtS5
        '
        Me.txtS5.Location = New System.Drawing.Point(219, 72)
        Me.txtS5.MaxLength = 10
        Me.txtS5.Name = "txtS5"
        Me.txtS5.Size = New System.Drawing.Size(91, 20)
        Me.txtS5.TabIndex = 5
        Me.txtS5.Tag = "61"
        '
        'lbl13
        '
        Me.lbl13.AutoSize = True
        Me.lbl13.Location = New System.Drawing.Point(9, 76)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(65, 13)
        Me.lbl13.TabIndex = 498
        Me.lbl13.Text = "Credit-Acct.:"
        '
        'txtS0
        '
        Me.txtS0.Location = New System.Drawing.Point(95, 30)
        Me.txtS0.MaxLength = 10
        Me.txtS0.Name = "txtS0"
        Me.txtS0.Size = New System.Drawing.Size(91, 20)
        Me.txtS0.TabIndex = 0
        Me.txtS0.Tag = "5A0"
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.Location = New System.Drawing.Point(9, 34)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(70, 13)
        Me.lbl11.TabIndex = 502
        Me.lbl11.Text = "Voucher No.:"
        '
        'lbl15
        '
        Me.lbl15.AutoSize = True
        Me.lbl15.Location = New System.Drawing.Point(195, 34)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.Size = New System.Drawing.Size(19, 13)
        Me.lbl15.TabIndex = 500
        Me.lbl15.Text = "to:"
        '
        'txtS1
        '
        Me.txtS1.Location = New System.Drawing.Point(219, 30)
        Me.txtS1.MaxLength = 10
        Me.txtS1.Name = "txtS1"
        Me.txtS1.Size = New System.Drawing.Size(91, 20)
        Me.txtS1.TabIndex = 1
        Me.txtS1.Tag = "5A0"
        '
        'lbl19
        '
        Me.lbl19.AutoSize = True
        Me.lbl19.Location = New System.Drawing.Point(326, 34)
        Me.lbl19.Name = "lbl19"
        Me.lbl19.Size = New System.Drawing.Size(75, 13)
        Me.lbl19.TabIndex = 485
        Me.lbl19.Text = "Booking Date:"
        '
        'lbl20
        '
        Me.lbl20.AutoSize = True
        Me.lbl20.Location = New System.Drawing.Point(326, 55)
        Me.lbl20.Name = "lbl20"
        Me.lbl20.Size = New System.Drawing.Size(76, 13)
        Me.lbl20.TabIndex = 503
        Me.lbl20.Text = "Voucher Date:"
        '
        'lkp4
        '
        Me.lkp4.Location = New System.Drawing.Point(481, 51)
        Me.lkp4.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp4.Name = "lkp4"
        Me.lkp4.Size = New System.Drawing.Size(24, 20)
        Me.lkp4.TabIndex = 504
        Me.lkp4.TabStop = False
        Me.lkp4.Text = "..."
        Me.lkp4.UseVisualStyleBackColor = True
        '
        'lkp2
        '
        Me.lkp2.Location = New System.Drawing.Point(481, 30)
        Me.lkp2.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp2.Name = "lkp2"
        Me.lkp2.Size = New System.Drawing.Size(24, 20)
        Me.lkp2.TabIndex = 487
        Me.lkp2.TabStop = False
        Me.lkp2.Text = "..."
        Me.lkp2.UseVisualStyleBackColor = True
        '
        'lkp5
        '
        Me.lkp5.Location = New System.Drawing.Point(614, 51)
        Me.lkp5.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp5.Name = "lkp5"
        Me.lkp5.Size = New System.Drawing.Size(24, 20)
        Me.lkp5.TabIndex = 507
        Me.lkp5.TabStop = False
        Me.lkp5.Text = "..."
        Me.lkp5.UseVisualStyleBackColor = True
        '
        'mskS0
        '
        Me.mskS0.Location = New System.Drawing.Point(415, 30)
        Me.mskS0.Mask = "00/00/0000"
        Me.mskS0.Name = "mskS0"
        Me.mskS0.Size = New System.Drawing.Size(65, 20)
        Me.mskS0.TabIndex = 7
        Me.mskS0.ValidatingType = GetType(Date)
        '
        'lbl24
        '
        Me.lbl24.AutoSize = True
        Me.lbl24.Location = New System.Drawing.Point(515, 55)
        Me.lbl24.Name = "lbl24"
        Me.lbl24.Size = New System.Drawing.Size(19, 13)
        Me.lbl24.TabIndex = 505
        Me.lbl24.Text = "to:"
        '
        'mskS3
        '
        Me.mskS3.Location = New System.Drawing.Point(549, 51)
        Me.mskS3.Mask = "00/00/0000"
        Me.mskS3.Name = "mskS3"
        Me.mskS3.Size = New System.Drawing.Size(65, 20)
        Me.mskS3.TabIndex = 10
        Me.mskS3.ValidatingType = GetType(Date)
        '
        'lkp3
        '
        Me.lkp3.Location = New System.Drawing.Point(614, 30)
        Me.lkp3.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp3.Name = "lkp3"
        Me.lkp3.Size = New System.Drawing.Size(24, 20)
        Me.lkp3.TabIndex = 490
        Me.lkp3.TabStop = False
        Me.lkp3.Text = "..."
        Me.lkp3.UseVisualStyleBackColor = True
        '
        'mskS2
        '
        Me.mskS2.Location = New System.Drawing.Point(415, 51)
        Me.mskS2.Mask = "00/00/0000"
        Me.mskS2.Name = "mskS2"
        Me.mskS2.Size = New System.Drawing.Size(65, 20)
        Me.mskS2.TabIndex = 9
        Me.mskS2.ValidatingType = GetType(Date)
        '
        'lbl23
        '
        Me.lbl23.AutoSize = True
        Me.lbl23.Location = New System.Drawing.Point(515, 34)
        Me.lbl23.Name = "lbl23"
        Me.lbl23.Size = New System.Drawing.Size(19, 13)
        Me.lbl23.TabIndex = 488
        Me.lbl23.Text = "to:"
        '
        'txtS8
        '
        Me.txtS8.Location = New System.Drawing.Point(415, 72)
        Me.txtS8.MaxLength = 50
        Me.txtS8.Name = "txtS8"
        Me.txtS8.Size = New System.Drawing.Size(223, 20)
        Me.txtS8.TabIndex = 11
        '
        'lbl22
        '
        Me.lbl22.AutoSize = True
        Me.lbl22.Location = New System.Drawing.Point(656, 76)
        Me.lbl22.Name = "lbl22"
        Me.lbl22.Size = New System.Drawing.Size(19, 13)
        Me.lbl22.TabIndex = 511
        Me.lbl22.Text = "to:"
        '
        'mskS1
        '
        Me.mskS1.Location = New System.Drawing.Point(549, 30)
        Me.mskS1.Mask = "00/00/0000"
        Me.mskS1.Name = "mskS1"
        Me.mskS1.Size = New System.Drawing.Size(65, 20)
        Me.mskS1.TabIndex = 8
        Me.mskS1.ValidatingType = GetType(Date)
        '
        'lbl21
        '
        Me.lbl21.AutoSize = True
        Me.lbl21.Location = New System.Drawing.Point(326, 76)
        Me.lbl21.Name = "lbl21"
        Me.lbl21.Size = New System.Drawing.Size(73, 13)
        Me.lbl21.TabIndex = 509
        Me.lbl21.Text = "Booking Text:"
        '
        'txtS9
        '
        Me.txtS9.Location = New System.Drawing.Point(745, 72)
        Me.txtS9.MaxLength = 50
        Me.txtS9.Name = "txtS9"
        Me.txtS9.Size = New System.Drawing.Size(214, 20)
        Me.txtS9.TabIndex = 16
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(1060, 4)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 15)
        Me.lblFormNum.TabIndex = 806
        Me.lblFormNum.Text = "7.11.00.000"
        '
        'grp3
        '
        Me.grp3.Controls.Add(Me.lkp15)
        Me.grp3.Controls.Add(Me.lkp14)
        Me.grp3.Controls.Add(Me.cmdT)
        Me.grp3.Controls.Add(Me.pnl1)
        Me.grp3.Controls.Add(Me.cmd0)
        Me.grp3.Controls.Add(Me.cmd1)
        Me.grp3.Controls.Add(Me.cmd12)
        Me.grp3.Controls.Add(Me.lblBlankMask)
        Me.grp3.Controls.Add(Me.msk1)
        Me.grp3.Controls.Add(Me.msk0)
        Me.grp3.Controls.Add(Me.lbl0)
        Me.grp3.Controls.Add(Me.lblVal1)
        Me.grp3.Controls.Add(Me.lblVal0)
        Me.grp3.Controls.Add(Me.lkp0)
        Me.grp3.Controls.Add(Me.lbl10)
        Me.grp3.Controls.Add(Me.lbl7)
        Me.grp3.Controls.Add(Me.lbl1)
        Me.grp3.Controls.Add(Me.lbl6)
        Me.grp3.Controls.Add(Me.cbo1)
        Me.grp3.Controls.Add(Me.txt3)
        Me.grp3.Controls.Add(Me.txt8)
        Me.grp3.Controls.Add(Me.lbl4)
        Me.grp3.Controls.Add(Me.txt7)
        Me.grp3.Controls.Add(Me.lbl8)
        Me.grp3.Controls.Add(Me.lbl5)
        Me.grp3.Controls.Add(Me.lbl9)
        Me.grp3.Controls.Add(Me.lbl2)
        Me.grp3.Controls.Add(Me.txt4)
        Me.grp3.Controls.Add(Me.txt6)
        Me.grp3.Controls.Add(Me.txt5)
        Me.grp3.Controls.Add(Me.cboVAT)
        Me.grp3.Controls.Add(Me.txt2)
        Me.grp3.Controls.Add(Me.lkp1)
        Me.grp3.Controls.Add(Me.cbo0)
        Me.grp3.Controls.Add(Me.lbl3)
        Me.grp3.Location = New System.Drawing.Point(3, 3)
        Me.grp3.Name = "grp3"
        Me.grp3.Size = New System.Drawing.Size(508, 186)
        Me.grp3.TabIndex = 0
        Me.grp3.TabStop = False
        '
        'lkp15
        '
        Me.lkp15.Enabled = False
        Me.lkp15.Image = CType(resources.GetObject("lkp15.Image"), System.Drawing.Image)
        Me.lkp15.Location = New System.Drawing.Point(87, 57)
        Me.lkp15.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp15.Name = "lkp15"
        Me.lkp15.Size = New System.Drawing.Size(24, 20)
        Me.lkp15.TabIndex = 962
        Me.lkp15.TabStop = False
        Me.lkp15.UseVisualStyleBackColor = True
        '
        'lkp14
        '
        Me.lkp14.Enabled = False
        Me.lkp14.Image = CType(resources.GetObject("lkp14.Image"), System.Drawing.Image)
        Me.lkp14.Location = New System.Drawing.Point(87, 36)
        Me.lkp14.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp14.Name = "lkp14"
        Me.lkp14.Size = New System.Drawing.Size(24, 20)
        Me.lkp14.TabIndex = 961
        Me.lkp14.TabStop = False
        Me.lkp14.UseVisualStyleBackColor = True
        '
        'cmdT
        '
        Me.cmdT.Image = CType(resources.GetObject("cmdT.Image"), System.Drawing.Image)
        Me.cmdT.Location = New System.Drawing.Point(405, 104)
        Me.cmdT.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdT.Name = "cmdT"
        Me.cmdT.Size = New System.Drawing.Size(24, 20)
        Me.cmdT.TabIndex = 821
        Me.cmdT.TabStop = False
        Me.cmdT.UseVisualStyleBackColor = True
        Me.cmdT.Visible = False
        '
        'pnl1
        '
        Me.pnl1.Controls.Add(Me.cbo8)
        Me.pnl1.Controls.Add(Me.cbo7)
        Me.pnl1.Controls.Add(Me.lbl60)
        Me.pnl1.Controls.Add(Me.lbl59)
        Me.pnl1.Controls.Add(Me.txt10)
        Me.pnl1.Controls.Add(Me.txt1)
        Me.pnl1.Controls.Add(Me.txt12)
        Me.pnl1.Controls.Add(Me.txt11)
        Me.pnl1.Controls.Add(Me.txt9)
        Me.pnl1.Controls.Add(Me.txt0)
        Me.pnl1.Location = New System.Drawing.Point(106, 32)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(303, 47)
        Me.pnl1.TabIndex = 1
        '
        'cbo8
        '
        Me.cbo8.DropDownWidth = 241
        Me.cbo8.FormattingEnabled = True
        Me.cbo8.ItemHeight = 13
        Me.cbo8.Location = New System.Drawing.Point(5, 25)
        Me.cbo8.Name = "cbo8"
        Me.cbo8.Size = New System.Drawing.Size(96, 21)
        Me.cbo8.TabIndex = 3
        '
        'cbo7
        '
        Me.cbo7.DropDownWidth = 241
        Me.cbo7.FormattingEnabled = True
        Me.cbo7.ItemHeight = 13
        Me.cbo7.Location = New System.Drawing.Point(5, 2)
        Me.cbo7.Name = "cbo7"
        Me.cbo7.Size = New System.Drawing.Size(96, 21)
        Me.cbo7.TabIndex = 0
        '
        'lbl60
        '
        Me.lbl60.AutoSize = True
        Me.lbl60.ForeColor = System.Drawing.Color.Blue
        Me.lbl60.Location = New System.Drawing.Point(107, 29)
        Me.lbl60.Name = "lbl60"
        Me.lbl60.Size = New System.Drawing.Size(0, 13)
        Me.lbl60.TabIndex = 855
        '
        'lbl59
        '
        Me.lbl59.AutoSize = True
        Me.lbl59.ForeColor = System.Drawing.Color.Blue
        Me.lbl59.Location = New System.Drawing.Point(107, 6)
        Me.lbl59.Name = "lbl59"
        Me.lbl59.Size = New System.Drawing.Size(0, 13)
        Me.lbl59.TabIndex = 854
        '
        'cmd0
        '
        Me.cmd0.Location = New System.Drawing.Point(111, 157)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(109, 25)
        Me.cmd0.TabIndex = 7
        Me.cmd0.Text = "&OK"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(237, 157)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(109, 25)
        Me.cmd1.TabIndex = 16
        Me.cmd1.Text = "&Cancel"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd12
        '
        Me.cmd12.Image = CType(resources.GetObject("cmd12.Image"), System.Drawing.Image)
        Me.cmd12.Location = New System.Drawing.Point(210, 146)
        Me.cmd12.Margin = New System.Windows.Forms.Padding(0)
        Me.cmd12.Name = "cmd12"
        Me.cmd12.Size = New System.Drawing.Size(24, 20)
        Me.cmd12.TabIndex = 820
        Me.cmd12.TabStop = False
        Me.cmd12.UseVisualStyleBackColor = True
        Me.cmd12.Visible = False
        '
        'lblBlankMask
        '
        Me.lblBlankMask.BackColor = System.Drawing.SystemColors.Window
        Me.lblBlankMask.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBlankMask.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBlankMask.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlankMask.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblBlankMask.Location = New System.Drawing.Point(414, 175)
        Me.lblBlankMask.Name = "lblBlankMask"
        Me.lblBlankMask.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBlankMask.Size = New System.Drawing.Size(81, 17)
        Me.lblBlankMask.TabIndex = 818
        Me.lblBlankMask.Tag = "0"
        Me.lblBlankMask.Text = "Blank Mask"
        Me.lblBlankMask.Visible = False
        '
        'exp0
        '
        Me.exp0.AutoScroll = True
        Me.exp0.CanvasColor = System.Drawing.SystemColors.Control
        Me.exp0.Controls.Add(Me.chk11)
        Me.exp0.Controls.Add(Me.cmdSupVouch)
        Me.exp0.Controls.Add(Me.chk7)
        Me.exp0.Controls.Add(Me.grp)
        Me.exp0.Controls.Add(Me.cmd2)
        Me.exp0.Controls.Add(Me.cmd3)
        Me.exp0.Controls.Add(Me.txtS13)
        Me.exp0.Controls.Add(Me.txtS11)
        Me.exp0.Controls.Add(Me.lbl28)
        Me.exp0.Controls.Add(Me.txtS14)
        Me.exp0.Controls.Add(Me.lbl29)
        Me.exp0.Controls.Add(Me.lbl26)
        Me.exp0.Controls.Add(Me.txtS12)
        Me.exp0.Controls.Add(Me.lbl27)
        Me.exp0.Controls.Add(Me.mskS0)
        Me.exp0.Controls.Add(Me.mskS2)
        Me.exp0.Controls.Add(Me.lbl19)
        Me.exp0.Controls.Add(Me.lbl20)
        Me.exp0.Controls.Add(Me.lkp4)
        Me.exp0.Controls.Add(Me.lkp2)
        Me.exp0.Controls.Add(Me.lkp5)
        Me.exp0.Controls.Add(Me.lbl24)
        Me.exp0.Controls.Add(Me.mskS3)
        Me.exp0.Controls.Add(Me.lkp3)
        Me.exp0.Controls.Add(Me.lbl23)
        Me.exp0.Controls.Add(Me.mskS1)
        Me.exp0.Controls.Add(Me.txtS10)
        Me.exp0.Controls.Add(Me.lbl25)
        Me.exp0.Controls.Add(Me.lblValS0)
        Me.exp0.Controls.Add(Me.chk6)
        Me.exp0.Controls.Add(Me.chk5)
        Me.exp0.Controls.Add(Me.chk4)
        Me.exp0.Controls.Add(Me.chk3)
        Me.exp0.Controls.Add(Me.chk2)
        Me.exp0.Controls.Add(Me.txtS8)
        Me.exp0.Controls.Add(Me.txtS9)
        Me.exp0.Controls.Add(Me.txtS3)
        Me.exp0.Controls.Add(Me.txtS1)
        Me.exp0.Controls.Add(Me.txtS5)
        Me.exp0.Controls.Add(Me.txtSearch)
        Me.exp0.Controls.Add(Me.txtS2)
        Me.exp0.Controls.Add(Me.lbl16)
        Me.exp0.Controls.Add(Me.lbl22)
        Me.exp0.Controls.Add(Me.lbl11)
        Me.exp0.Controls.Add(Me.lbl21)
        Me.exp0.Controls.Add(Me.lbl12)
        Me.exp0.Controls.Add(Me.lbl15)
        Me.exp0.Controls.Add(Me.txtS4)
        Me.exp0.Controls.Add(Me.txtS0)
        Me.exp0.Controls.Add(Me.lbl17)
        Me.exp0.Controls.Add(Me.lbl13)
        Me.exp0.Dock = System.Windows.Forms.DockStyle.Top
        Me.exp0.ExpandOnTitleClick = True
        Me.exp0.Location = New System.Drawing.Point(0, 25)
        Me.exp0.Name = "exp0"
        Me.exp0.Size = New System.Drawing.Size(1151, 132)
        '
        '
        '
        Me.exp0.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.exp0.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.exp0.Style.BackColor2.Color = System.Drawing.Color.White
        Me.exp0.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.exp0.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.exp0.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.exp0.Style.GradientAngle = 90
        Me.exp0.TabIndex = 0
        Me.exp0.TitleStyle.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exp0.TitleStyle.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exp0.TitleStyle.BackgroundImagePosition = DevComponents.DotNetBar.eBackgroundImagePosition.Tile
        Me.exp0.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.exp0.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.exp0.TitleStyle.ForeColor.Color = System.Drawing.Color.Navy
        Me.exp0.TitleStyle.GradientAngle = 90
        Me.exp0.TitleText = "Search"
        '
        'chk11
        '
        Me.chk11.AutoSize = True
        Me.chk11.Location = New System.Drawing.Point(198, 98)
        Me.chk11.Name = "chk11"
        Me.chk11.Size = New System.Drawing.Size(116, 17)
        Me.chk11.TabIndex = 831
        Me.chk11.Text = "incl. Final bookings"
        Me.chk11.UseVisualStyleBackColor = True
        '
        'cmdSupVouch
        '
        Me.cmdSupVouch.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSupVouch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSupVouch.Location = New System.Drawing.Point(1030, 90)
        Me.cmdSupVouch.Name = "cmdSupVouch"
        Me.cmdSupVouch.Size = New System.Drawing.Size(114, 23)
        Me.cmdSupVouch.TabIndex = 830
        Me.cmdSupVouch.Text = "&Search"
        Me.cmdSupVouch.UseVisualStyleBackColor = True
        Me.cmdSupVouch.Visible = False
        '
        'chk7
        '
        Me.chk7.AutoSize = True
        Me.chk7.Checked = True
        Me.chk7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk7.Location = New System.Drawing.Point(986, 95)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(48, 17)
        Me.chk7.TabIndex = 829
        Me.chk7.Text = "POS"
        Me.chk7.UseVisualStyleBackColor = True
        '
        'grp
        '
        Me.grp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp.CanvasColor = System.Drawing.SystemColors.Control
        Me.grp.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.grp.Controls.Add(Me.pic)
        Me.grp.Location = New System.Drawing.Point(862, 3)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(25, 20)
        '
        '
        '
        Me.grp.Style.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.grp.Style.BackColorGradientAngle = 90
        Me.grp.Style.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.grp.Style.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
        Me.grp.Style.BorderColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.grp.Style.CornerDiameter = 4
        Me.grp.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.grp.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.grp.Style.TextColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.grp.Style.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        Me.grp.TabIndex = 819
        '
        'pic
        '
        Me.pic.BackgroundImage = CType(resources.GetObject("pic.BackgroundImage"), System.Drawing.Image)
        Me.pic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pic.Location = New System.Drawing.Point(0, -5)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(26, 26)
        Me.pic.TabIndex = 808
        Me.pic.TabStop = False
        '
        'txtS13
        '
        Me.txtS13.Location = New System.Drawing.Point(745, 51)
        Me.txtS13.Name = "txtS13"
        Me.txtS13.Size = New System.Drawing.Size(91, 20)
        Me.txtS13.TabIndex = 14
        Me.txtS13.Tag = "61"
        '
        'txtS11
        '
        Me.txtS11.Location = New System.Drawing.Point(745, 30)
        Me.txtS11.Name = "txtS11"
        Me.txtS11.Size = New System.Drawing.Size(91, 20)
        Me.txtS11.TabIndex = 12
        Me.txtS11.Tag = "61"
        '
        'lbl28
        '
        Me.lbl28.AutoSize = True
        Me.lbl28.Location = New System.Drawing.Point(656, 55)
        Me.lbl28.Name = "lbl28"
        Me.lbl28.Size = New System.Drawing.Size(65, 13)
        Me.lbl28.TabIndex = 828
        Me.lbl28.Text = "Cost Object:"
        '
        'txtS14
        '
        Me.txtS14.Location = New System.Drawing.Point(868, 51)
        Me.txtS14.Name = "txtS14"
        Me.txtS14.Size = New System.Drawing.Size(91, 20)
        Me.txtS14.TabIndex = 15
        Me.txtS14.Tag = "61"
        '
        'lbl29
        '
        Me.lbl29.AutoSize = True
        Me.lbl29.Location = New System.Drawing.Point(842, 55)
        Me.lbl29.Name = "lbl29"
        Me.lbl29.Size = New System.Drawing.Size(19, 13)
        Me.lbl29.TabIndex = 827
        Me.lbl29.Text = "to:"
        '
        'lbl26
        '
        Me.lbl26.AutoSize = True
        Me.lbl26.Location = New System.Drawing.Point(656, 34)
        Me.lbl26.Name = "lbl26"
        Me.lbl26.Size = New System.Drawing.Size(65, 13)
        Me.lbl26.TabIndex = 826
        Me.lbl26.Text = "Cost Center:"
        '
        'txtS12
        '
        Me.txtS12.Location = New System.Drawing.Point(868, 30)
        Me.txtS12.Name = "txtS12"
        Me.txtS12.Size = New System.Drawing.Size(91, 20)
        Me.txtS12.TabIndex = 13
        Me.txtS12.Tag = "61"
        '
        'lbl27
        '
        Me.lbl27.AutoSize = True
        Me.lbl27.Location = New System.Drawing.Point(842, 34)
        Me.lbl27.Name = "lbl27"
        Me.lbl27.Size = New System.Drawing.Size(19, 13)
        Me.lbl27.TabIndex = 825
        Me.lbl27.Text = "to:"
        '
        'txtS10
        '
        Me.txtS10.Location = New System.Drawing.Point(95, 93)
        Me.txtS10.MaxLength = 10
        Me.txtS10.Name = "txtS10"
        Me.txtS10.Size = New System.Drawing.Size(91, 20)
        Me.txtS10.TabIndex = 6
        Me.txtS10.Tag = "5A0"
        '
        'lbl25
        '
        Me.lbl25.AutoSize = True
        Me.lbl25.Location = New System.Drawing.Point(9, 97)
        Me.lbl25.Name = "lbl25"
        Me.lbl25.Size = New System.Drawing.Size(43, 13)
        Me.lbl25.TabIndex = 814
        Me.lbl25.Text = "Ledger:"
        '
        'lblValS0
        '
        Me.lblValS0.ForeColor = System.Drawing.Color.Blue
        Me.lblValS0.Location = New System.Drawing.Point(200, 96)
        Me.lblValS0.Name = "lblValS0"
        Me.lblValS0.Size = New System.Drawing.Size(100, 15)
        Me.lblValS0.TabIndex = 815
        Me.lblValS0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chk6
        '
        Me.chk6.AutoSize = True
        Me.chk6.Checked = True
        Me.chk6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk6.Location = New System.Drawing.Point(862, 95)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(85, 17)
        Me.chk6.TabIndex = 21
        Me.chk6.Text = "&Fixed Assets"
        Me.chk6.UseVisualStyleBackColor = True
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.Checked = True
        Me.chk5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk5.Location = New System.Drawing.Point(729, 95)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(55, 17)
        Me.chk5.TabIndex = 20
        Me.chk5.Text = "&Salary"
        Me.chk5.UseVisualStyleBackColor = True
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.Checked = True
        Me.chk4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk4.Location = New System.Drawing.Point(462, 95)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(128, 17)
        Me.chk4.TabIndex = 18
        Me.chk4.Text = "Accounts &Receivable"
        Me.chk4.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Checked = True
        Me.chk3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk3.Location = New System.Drawing.Point(595, 95)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(112, 17)
        Me.chk3.TabIndex = 19
        Me.chk3.Text = "Accounts &Payable"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Checked = True
        Me.chk2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk2.Location = New System.Drawing.Point(788, 98)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(99, 17)
        Me.chk2.TabIndex = 17
        Me.chk2.Text = "&General Ledger"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.Location = New System.Drawing.Point(896, 3)
        Me.txtSearch.MaxLength = 30
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(227, 20)
        Me.txtSearch.TabIndex = 807
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.tabc1)
        Me.pnl.Controls.Add(Me.exp2)
        Me.pnl.Controls.Add(Me.chk0)
        Me.pnl.Controls.Add(Me.chk1)
        Me.pnl.Controls.Add(Me.lblFirstBalance)
        Me.pnl.Controls.Add(Me.lblFirstCredit)
        Me.pnl.Controls.Add(Me.lblFirstDebit)
        Me.pnl.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl.Location = New System.Drawing.Point(0, 157)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(1151, 262)
        Me.pnl.TabIndex = 87
        '
        'tabc1
        '
        Me.tabc1.Controls.Add(Me.tbp2)
        Me.tabc1.Controls.Add(Me.tbp3)
        Me.tabc1.Controls.Add(Me.tbp4)
        Me.tabc1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabc1.ItemSize = New System.Drawing.Size(110, 22)
        Me.tabc1.Location = New System.Drawing.Point(0, 26)
        Me.tabc1.Name = "tabc1"
        Me.tabc1.SelectedIndex = 0
        Me.tabc1.Size = New System.Drawing.Size(1151, 236)
        Me.tabc1.TabIndex = 825
        '
        'tbp2
        '
        Me.tbp2.Controls.Add(Me.tabc0)
        Me.tbp2.Controls.Add(Me.grp3)
        Me.tbp2.Location = New System.Drawing.Point(4, 26)
        Me.tbp2.Margin = New System.Windows.Forms.Padding(0)
        Me.tbp2.Name = "tbp2"
        Me.tbp2.Size = New System.Drawing.Size(1143, 206)
        Me.tbp2.TabIndex = 0
        Me.tbp2.Text = "Recording"
        Me.tbp2.UseVisualStyleBackColor = True
        '
        'tbp3
        '
        Me.tbp3.Controls.Add(Me.tabc2)
        Me.tbp3.Controls.Add(Me.grp0)
        Me.tbp3.Location = New System.Drawing.Point(4, 26)
        Me.tbp3.Margin = New System.Windows.Forms.Padding(0)
        Me.tbp3.Name = "tbp3"
        Me.tbp3.Size = New System.Drawing.Size(1143, 206)
        Me.tbp3.TabIndex = 1
        Me.tbp3.Text = "Split Booking"
        Me.tbp3.UseVisualStyleBackColor = True
        '
        'tabc2
        '
        Me.tabc2.Controls.Add(Me.tbp5)
        Me.tabc2.Controls.Add(Me.tbp6)
        Me.tabc2.ItemSize = New System.Drawing.Size(110, 22)
        Me.tabc2.Location = New System.Drawing.Point(615, 8)
        Me.tabc2.Multiline = True
        Me.tabc2.Name = "tabc2"
        Me.tabc2.SelectedIndex = 0
        Me.tabc2.Size = New System.Drawing.Size(520, 195)
        Me.tabc2.TabIndex = 846
        '
        'tbp5
        '
        Me.tbp5.Controls.Add(Me.lstSB1)
        Me.tbp5.Controls.Add(Me.lstSB2)
        Me.tbp5.Controls.Add(Me.lstSB0)
        Me.tbp5.Controls.Add(Me.lstSB3)
        Me.tbp5.Controls.Add(Me.lstSB4)
        Me.tbp5.Controls.Add(Me.lstSB5)
        Me.tbp5.Location = New System.Drawing.Point(4, 26)
        Me.tbp5.Name = "tbp5"
        Me.tbp5.Padding = New System.Windows.Forms.Padding(3)
        Me.tbp5.Size = New System.Drawing.Size(512, 165)
        Me.tbp5.TabIndex = 0
        Me.tbp5.Text = "Accounts"
        Me.tbp5.UseVisualStyleBackColor = True
        '
        'lstSB1
        '
        Me.lstSB1.FormattingEnabled = True
        Me.lstSB1.Location = New System.Drawing.Point(6, 8)
        Me.lstSB1.Name = "lstSB1"
        Me.lstSB1.Size = New System.Drawing.Size(498, 147)
        Me.lstSB1.TabIndex = 811
        Me.lstSB1.Visible = False
        '
        'lstSB2
        '
        Me.lstSB2.FormattingEnabled = True
        Me.lstSB2.Location = New System.Drawing.Point(6, 8)
        Me.lstSB2.Name = "lstSB2"
        Me.lstSB2.Size = New System.Drawing.Size(498, 147)
        Me.lstSB2.TabIndex = 807
        Me.lstSB2.Visible = False
        '
        'lstSB0
        '
        Me.lstSB0.FormattingEnabled = True
        Me.lstSB0.Location = New System.Drawing.Point(6, 8)
        Me.lstSB0.Name = "lstSB0"
        Me.lstSB0.Size = New System.Drawing.Size(498, 147)
        Me.lstSB0.TabIndex = 806
        Me.lstSB0.Visible = False
        '
        'lstSB3
        '
        Me.lstSB3.FormattingEnabled = True
        Me.lstSB3.Location = New System.Drawing.Point(6, 8)
        Me.lstSB3.Name = "lstSB3"
        Me.lstSB3.Size = New System.Drawing.Size(498, 147)
        Me.lstSB3.TabIndex = 805
        Me.lstSB3.Visible = False
        '
        'lstSB4
        '
        Me.lstSB4.FormattingEnabled = True
        Me.lstSB4.Location = New System.Drawing.Point(6, 8)
        Me.lstSB4.Name = "lstSB4"
        Me.lstSB4.Size = New System.Drawing.Size(498, 147)
        Me.lstSB4.TabIndex = 803
        Me.lstSB4.Visible = False
        '
        'lstSB5
        '
        Me.lstSB5.FormattingEnabled = True
        Me.lstSB5.Location = New System.Drawing.Point(6, 8)
        Me.lstSB5.Name = "lstSB5"
        Me.lstSB5.Size = New System.Drawing.Size(498, 147)
        Me.lstSB5.TabIndex = 20
        '
        'tbp6
        '
        Me.tbp6.Controls.Add(Me.lstSB6)
        Me.tbp6.Location = New System.Drawing.Point(4, 26)
        Me.tbp6.Name = "tbp6"
        Me.tbp6.Padding = New System.Windows.Forms.Padding(3)
        Me.tbp6.Size = New System.Drawing.Size(512, 165)
        Me.tbp6.TabIndex = 1
        Me.tbp6.Text = "Booking Templates"
        Me.tbp6.UseVisualStyleBackColor = True
        '
        'lstSB6
        '
        Me.lstSB6.FormattingEnabled = True
        Me.lstSB6.Location = New System.Drawing.Point(6, 8)
        Me.lstSB6.Name = "lstSB6"
        Me.lstSB6.Size = New System.Drawing.Size(498, 147)
        Me.lstSB6.TabIndex = 22
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.cbo9)
        Me.grp0.Controls.Add(Me.lbl61)
        Me.grp0.Controls.Add(Me.pnl5)
        Me.grp0.Controls.Add(Me.lbl52)
        Me.grp0.Controls.Add(Me.lbl53)
        Me.grp0.Controls.Add(Me.msk5)
        Me.grp0.Controls.Add(Me.txtSB10)
        Me.grp0.Controls.Add(Me.lkp13)
        Me.grp0.Controls.Add(Me.lbl51)
        Me.grp0.Controls.Add(Me.msk4)
        Me.grp0.Controls.Add(Me.lbl50)
        Me.grp0.Controls.Add(Me.lkp12)
        Me.grp0.Controls.Add(Me.lblSequence)
        Me.grp0.Controls.Add(Me.Label4)
        Me.grp0.Controls.Add(Me.cmd10)
        Me.grp0.Controls.Add(Me.cmd11)
        Me.grp0.Controls.Add(Me.Label5)
        Me.grp0.Controls.Add(Me.cmd4)
        Me.grp0.Controls.Add(Me.txtSB0)
        Me.grp0.Controls.Add(Me.txtSB1)
        Me.grp0.Controls.Add(Me.txtSB5)
        Me.grp0.Controls.Add(Me.txtSB4)
        Me.grp0.Controls.Add(Me.lbl33)
        Me.grp0.Controls.Add(Me.lbl34)
        Me.grp0.Controls.Add(Me.cbo5)
        Me.grp0.Controls.Add(Me.txtSB3)
        Me.grp0.Controls.Add(Me.txtSB8)
        Me.grp0.Controls.Add(Me.txtSB2)
        Me.grp0.Controls.Add(Me.lbl36)
        Me.grp0.Controls.Add(Me.lbl35)
        Me.grp0.Controls.Add(Me.cboSBVAT)
        Me.grp0.Controls.Add(Me.lbl37)
        Me.grp0.Controls.Add(Me.txtSB9)
        Me.grp0.Controls.Add(Me.cbo4)
        Me.grp0.Controls.Add(Me.txtSB7)
        Me.grp0.Controls.Add(Me.txtSB6)
        Me.grp0.Controls.Add(Me.lbl32)
        Me.grp0.Location = New System.Drawing.Point(3, 3)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(606, 200)
        Me.grp0.TabIndex = 0
        Me.grp0.TabStop = False
        Me.grp0.Text = "D&etails"
        '
        'cbo9
        '
        Me.cbo9.DropDownWidth = 241
        Me.cbo9.FormattingEnabled = True
        Me.cbo9.ItemHeight = 13
        Me.cbo9.Location = New System.Drawing.Point(114, 36)
        Me.cbo9.Name = "cbo9"
        Me.cbo9.Size = New System.Drawing.Size(96, 21)
        Me.cbo9.TabIndex = 1
        '
        'lbl61
        '
        Me.lbl61.AutoSize = True
        Me.lbl61.ForeColor = System.Drawing.Color.Blue
        Me.lbl61.Location = New System.Drawing.Point(215, 41)
        Me.lbl61.Name = "lbl61"
        Me.lbl61.Size = New System.Drawing.Size(0, 13)
        Me.lbl61.TabIndex = 2
        '
        'pnl5
        '
        Me.pnl5.BackColor = System.Drawing.Color.Transparent
        Me.pnl5.Controls.Add(Me.SB_Label14)
        Me.pnl5.Controls.Add(Me.lbl57)
        Me.pnl5.Controls.Add(Me.lbl56)
        Me.pnl5.Controls.Add(Me.lbl55)
        Me.pnl5.Controls.Add(Me.lbl54)
        Me.pnl5.Controls.Add(Me.lbl40)
        Me.pnl5.Controls.Add(Me.lbl39)
        Me.pnl5.Controls.Add(Me.lbl38)
        Me.pnl5.Controls.Add(Me.SB_Label19)
        Me.pnl5.Controls.Add(Me.SB_Label18)
        Me.pnl5.Controls.Add(Me.SB_Label17)
        Me.pnl5.Controls.Add(Me.SB_Label16)
        Me.pnl5.Controls.Add(Me.SB_Label15)
        Me.pnl5.Controls.Add(Me.SB_Label10)
        Me.pnl5.Controls.Add(Me.SB_Label11)
        Me.pnl5.Controls.Add(Me.SB_Label13)
        Me.pnl5.Controls.Add(Me.SB_Label12)
        Me.pnl5.Location = New System.Drawing.Point(336, 105)
        Me.pnl5.Name = "pnl5"
        Me.pnl5.Size = New System.Drawing.Size(266, 70)
        Me.pnl5.TabIndex = 873
        '
        'SB_Label14
        '
        Me.SB_Label14.AutoSize = True
        Me.SB_Label14.Location = New System.Drawing.Point(197, 19)
        Me.SB_Label14.Name = "SB_Label14"
        Me.SB_Label14.Size = New System.Drawing.Size(65, 13)
        Me.SB_Label14.TabIndex = 850
        Me.SB_Label14.Text = "SB_Label14"
        Me.SB_Label14.Visible = False
        '
        'lbl57
        '
        Me.lbl57.AutoSize = True
        Me.lbl57.ForeColor = System.Drawing.Color.Gray
        Me.lbl57.Location = New System.Drawing.Point(194, 1)
        Me.lbl57.Name = "lbl57"
        Me.lbl57.Size = New System.Drawing.Size(20, 13)
        Me.lbl57.TabIndex = 872
        Me.lbl57.Text = "FC"
        '
        'lbl56
        '
        Me.lbl56.AutoSize = True
        Me.lbl56.ForeColor = System.Drawing.Color.Gray
        Me.lbl56.Location = New System.Drawing.Point(135, 1)
        Me.lbl56.Name = "lbl56"
        Me.lbl56.Size = New System.Drawing.Size(34, 13)
        Me.lbl56.TabIndex = 871
        Me.lbl56.Text = "Credit"
        '
        'lbl55
        '
        Me.lbl55.AutoSize = True
        Me.lbl55.ForeColor = System.Drawing.Color.Gray
        Me.lbl55.Location = New System.Drawing.Point(76, 1)
        Me.lbl55.Name = "lbl55"
        Me.lbl55.Size = New System.Drawing.Size(32, 13)
        Me.lbl55.TabIndex = 0
        Me.lbl55.Text = "Debit"
        '
        'lbl54
        '
        Me.lbl54.AutoSize = True
        Me.lbl54.ForeColor = System.Drawing.Color.Gray
        Me.lbl54.Location = New System.Drawing.Point(5, 1)
        Me.lbl54.Name = "lbl54"
        Me.lbl54.Size = New System.Drawing.Size(44, 13)
        Me.lbl54.TabIndex = 869
        Me.lbl54.Text = "Position"
        '
        'lbl40
        '
        Me.lbl40.AutoSize = True
        Me.lbl40.ForeColor = System.Drawing.Color.Gray
        Me.lbl40.Location = New System.Drawing.Point(5, 52)
        Me.lbl40.Name = "lbl40"
        Me.lbl40.Size = New System.Drawing.Size(61, 13)
        Me.lbl40.TabIndex = 858
        Me.lbl40.Text = "Differences"
        '
        'lbl39
        '
        Me.lbl39.AutoSize = True
        Me.lbl39.Location = New System.Drawing.Point(5, 36)
        Me.lbl39.Name = "lbl39"
        Me.lbl39.Size = New System.Drawing.Size(31, 13)
        Me.lbl39.TabIndex = 857
        Me.lbl39.Text = "Total"
        '
        'lbl38
        '
        Me.lbl38.AutoSize = True
        Me.lbl38.Location = New System.Drawing.Point(5, 19)
        Me.lbl38.Name = "lbl38"
        Me.lbl38.Size = New System.Drawing.Size(54, 13)
        Me.lbl38.TabIndex = 856
        Me.lbl38.Text = "Excl. VAT"
        '
        'SB_Label19
        '
        Me.SB_Label19.AutoSize = True
        Me.SB_Label19.Location = New System.Drawing.Point(135, 19)
        Me.SB_Label19.Name = "SB_Label19"
        Me.SB_Label19.Size = New System.Drawing.Size(65, 13)
        Me.SB_Label19.TabIndex = 855
        Me.SB_Label19.Text = "SB_Label19"
        Me.SB_Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SB_Label18
        '
        Me.SB_Label18.AutoSize = True
        Me.SB_Label18.Location = New System.Drawing.Point(76, 19)
        Me.SB_Label18.Name = "SB_Label18"
        Me.SB_Label18.Size = New System.Drawing.Size(65, 13)
        Me.SB_Label18.TabIndex = 854
        Me.SB_Label18.Text = "SB_Label18"
        Me.SB_Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SB_Label17
        '
        Me.SB_Label17.AutoSize = True
        Me.SB_Label17.Location = New System.Drawing.Point(193, 19)
        Me.SB_Label17.Name = "SB_Label17"
        Me.SB_Label17.Size = New System.Drawing.Size(65, 13)
        Me.SB_Label17.TabIndex = 853
        Me.SB_Label17.Text = "SB_Label17"
        Me.SB_Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SB_Label16
        '
        Me.SB_Label16.AutoSize = True
        Me.SB_Label16.ForeColor = System.Drawing.Color.Gray
        Me.SB_Label16.Location = New System.Drawing.Point(194, 52)
        Me.SB_Label16.Name = "SB_Label16"
        Me.SB_Label16.Size = New System.Drawing.Size(65, 13)
        Me.SB_Label16.TabIndex = 852
        Me.SB_Label16.Text = "SB_Label16"
        Me.SB_Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SB_Label15
        '
        Me.SB_Label15.AutoSize = True
        Me.SB_Label15.Location = New System.Drawing.Point(194, 36)
        Me.SB_Label15.Name = "SB_Label15"
        Me.SB_Label15.Size = New System.Drawing.Size(65, 13)
        Me.SB_Label15.TabIndex = 851
        Me.SB_Label15.Text = "SB_Label15"
        Me.SB_Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SB_Label10
        '
        Me.SB_Label10.AutoSize = True
        Me.SB_Label10.Location = New System.Drawing.Point(76, 36)
        Me.SB_Label10.Name = "SB_Label10"
        Me.SB_Label10.Size = New System.Drawing.Size(29, 13)
        Me.SB_Label10.TabIndex = 846
        Me.SB_Label10.Text = "lbl10"
        Me.SB_Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SB_Label11
        '
        Me.SB_Label11.AutoSize = True
        Me.SB_Label11.Location = New System.Drawing.Point(135, 36)
        Me.SB_Label11.Name = "SB_Label11"
        Me.SB_Label11.Size = New System.Drawing.Size(65, 13)
        Me.SB_Label11.TabIndex = 847
        Me.SB_Label11.Text = "SB_Label11"
        Me.SB_Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SB_Label13
        '
        Me.SB_Label13.AutoSize = True
        Me.SB_Label13.ForeColor = System.Drawing.Color.Gray
        Me.SB_Label13.Location = New System.Drawing.Point(135, 52)
        Me.SB_Label13.Name = "SB_Label13"
        Me.SB_Label13.Size = New System.Drawing.Size(65, 13)
        Me.SB_Label13.TabIndex = 849
        Me.SB_Label13.Text = "SB_Label13"
        Me.SB_Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SB_Label12
        '
        Me.SB_Label12.AutoSize = True
        Me.SB_Label12.ForeColor = System.Drawing.Color.Gray
        Me.SB_Label12.Location = New System.Drawing.Point(76, 52)
        Me.SB_Label12.Name = "SB_Label12"
        Me.SB_Label12.Size = New System.Drawing.Size(65, 13)
        Me.SB_Label12.TabIndex = 848
        Me.SB_Label12.Text = "SB_Label12"
        Me.SB_Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl52
        '
        Me.lbl52.AutoSize = True
        Me.lbl52.Location = New System.Drawing.Point(213, 18)
        Me.lbl52.Name = "lbl52"
        Me.lbl52.Size = New System.Drawing.Size(21, 13)
        Me.lbl52.TabIndex = 867
        Me.lbl52.Text = "CC"
        '
        'lbl53
        '
        Me.lbl53.AutoSize = True
        Me.lbl53.Location = New System.Drawing.Point(310, 18)
        Me.lbl53.Name = "lbl53"
        Me.lbl53.Size = New System.Drawing.Size(22, 13)
        Me.lbl53.TabIndex = 868
        Me.lbl53.Text = "CO"
        '
        'msk5
        '
        Me.msk5.Location = New System.Drawing.Point(312, 59)
        Me.msk5.Mask = "00/00/0000"
        Me.msk5.Name = "msk5"
        Me.msk5.Size = New System.Drawing.Size(72, 20)
        Me.msk5.TabIndex = 7
        Me.msk5.ValidatingType = GetType(Date)
        '
        'txtSB10
        '
        Me.txtSB10.Location = New System.Drawing.Point(114, 59)
        Me.txtSB10.MaxLength = 10
        Me.txtSB10.Name = "txtSB10"
        Me.txtSB10.Size = New System.Drawing.Size(96, 20)
        Me.txtSB10.TabIndex = 5
        Me.txtSB10.Tag = "5A0"
        '
        'lkp13
        '
        Me.lkp13.Location = New System.Drawing.Point(384, 59)
        Me.lkp13.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp13.Name = "lkp13"
        Me.lkp13.Size = New System.Drawing.Size(24, 20)
        Me.lkp13.TabIndex = 865
        Me.lkp13.TabStop = False
        Me.lkp13.Text = "..."
        Me.lkp13.UseVisualStyleBackColor = True
        '
        'lbl51
        '
        Me.lbl51.AutoSize = True
        Me.lbl51.Location = New System.Drawing.Point(9, 62)
        Me.lbl51.Name = "lbl51"
        Me.lbl51.Size = New System.Drawing.Size(100, 13)
        Me.lbl51.TabIndex = 866
        Me.lbl51.Text = "Voucher/Grp/Date:"
        '
        'msk4
        '
        Me.msk4.Location = New System.Drawing.Point(114, 14)
        Me.msk4.Mask = "00/00/0000"
        Me.msk4.Name = "msk4"
        Me.msk4.Size = New System.Drawing.Size(72, 20)
        Me.msk4.TabIndex = 0
        Me.msk4.ValidatingType = GetType(Date)
        '
        'lbl50
        '
        Me.lbl50.AutoSize = True
        Me.lbl50.Location = New System.Drawing.Point(9, 18)
        Me.lbl50.Name = "lbl50"
        Me.lbl50.Size = New System.Drawing.Size(75, 13)
        Me.lbl50.TabIndex = 860
        Me.lbl50.Text = "Booking Date:"
        '
        'lkp12
        '
        Me.lkp12.Location = New System.Drawing.Point(186, 14)
        Me.lkp12.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp12.Name = "lkp12"
        Me.lkp12.Size = New System.Drawing.Size(24, 20)
        Me.lkp12.TabIndex = 862
        Me.lkp12.TabStop = False
        Me.lkp12.Text = "..."
        Me.lkp12.UseVisualStyleBackColor = True
        '
        'lblSequence
        '
        Me.lblSequence.AutoSize = True
        Me.lblSequence.Location = New System.Drawing.Point(526, 75)
        Me.lblSequence.Name = "lblSequence"
        Me.lblSequence.Size = New System.Drawing.Size(66, 13)
        Me.lblSequence.TabIndex = 859
        Me.lblSequence.Text = "lblSequence"
        Me.lblSequence.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(227, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Tag = "0"
        Me.Label4.Visible = False
        '
        'cmd10
        '
        Me.cmd10.Location = New System.Drawing.Point(491, 16)
        Me.cmd10.Name = "cmd10"
        Me.cmd10.Size = New System.Drawing.Size(109, 25)
        Me.cmd10.TabIndex = 844
        Me.cmd10.Text = "S&ave"
        Me.cmd10.UseVisualStyleBackColor = True
        '
        'cmd11
        '
        Me.cmd11.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd11.Location = New System.Drawing.Point(490, 44)
        Me.cmd11.Name = "cmd11"
        Me.cmd11.Size = New System.Drawing.Size(109, 25)
        Me.cmd11.TabIndex = 845
        Me.cmd11.Text = "&Cancel"
        Me.cmd11.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(228, 124)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 13)
        Me.Label5.TabIndex = 839
        Me.Label5.Visible = False
        '
        'cmd4
        '
        Me.cmd4.Location = New System.Drawing.Point(13, 157)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(109, 25)
        Me.cmd4.TabIndex = 14
        Me.cmd4.Text = "&Add"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'txtSB0
        '
        Me.txtSB0.Location = New System.Drawing.Point(114, 37)
        Me.txtSB0.MaxLength = 10
        Me.txtSB0.Name = "txtSB0"
        Me.txtSB0.Size = New System.Drawing.Size(96, 20)
        Me.txtSB0.TabIndex = 1
        Me.txtSB0.Tag = "61"
        Me.txtSB0.Visible = False
        '
        'txtSB1
        '
        Me.txtSB1.Location = New System.Drawing.Point(114, 81)
        Me.txtSB1.MaxLength = 50
        Me.txtSB1.Name = "txtSB1"
        Me.txtSB1.Size = New System.Drawing.Size(294, 20)
        Me.txtSB1.TabIndex = 8
        '
        'txtSB5
        '
        Me.txtSB5.Location = New System.Drawing.Point(114, 169)
        Me.txtSB5.Name = "txtSB5"
        Me.txtSB5.Size = New System.Drawing.Size(96, 20)
        Me.txtSB5.TabIndex = 15
        Me.txtSB5.Tag = "4"
        Me.txtSB5.Visible = False
        '
        'txtSB4
        '
        Me.txtSB4.Location = New System.Drawing.Point(114, 147)
        Me.txtSB4.Name = "txtSB4"
        Me.txtSB4.Size = New System.Drawing.Size(96, 20)
        Me.txtSB4.TabIndex = 14
        Me.txtSB4.Tag = "594"
        Me.txtSB4.Visible = False
        '
        'lbl33
        '
        Me.lbl33.AutoSize = True
        Me.lbl33.Location = New System.Drawing.Point(9, 82)
        Me.lbl33.Name = "lbl33"
        Me.lbl33.Size = New System.Drawing.Size(73, 13)
        Me.lbl33.TabIndex = 521
        Me.lbl33.Text = "Booking Text:"
        '
        'lbl34
        '
        Me.lbl34.AutoSize = True
        Me.lbl34.Location = New System.Drawing.Point(9, 103)
        Me.lbl34.Name = "lbl34"
        Me.lbl34.Size = New System.Drawing.Size(74, 13)
        Me.lbl34.TabIndex = 532
        Me.lbl34.Text = "Debit Amount:"
        '
        'cbo5
        '
        Me.cbo5.FormattingEnabled = True
        Me.cbo5.Location = New System.Drawing.Point(211, 169)
        Me.cbo5.Name = "cbo5"
        Me.cbo5.Size = New System.Drawing.Size(68, 21)
        Me.cbo5.TabIndex = 12
        Me.cbo5.Visible = False
        '
        'txtSB3
        '
        Me.txtSB3.Location = New System.Drawing.Point(114, 125)
        Me.txtSB3.Name = "txtSB3"
        Me.txtSB3.Size = New System.Drawing.Size(96, 20)
        Me.txtSB3.TabIndex = 13
        Me.txtSB3.Tag = "4"
        '
        'txtSB8
        '
        Me.txtSB8.Location = New System.Drawing.Point(213, 36)
        Me.txtSB8.MaxLength = 10
        Me.txtSB8.Name = "txtSB8"
        Me.txtSB8.Size = New System.Drawing.Size(96, 20)
        Me.txtSB8.TabIndex = 3
        Me.txtSB8.Tag = "61"
        '
        'txtSB2
        '
        Me.txtSB2.Location = New System.Drawing.Point(114, 103)
        Me.txtSB2.Name = "txtSB2"
        Me.txtSB2.Size = New System.Drawing.Size(96, 20)
        Me.txtSB2.TabIndex = 9
        Me.txtSB2.Tag = "4"
        '
        'lbl36
        '
        Me.lbl36.AutoSize = True
        Me.lbl36.Location = New System.Drawing.Point(9, 145)
        Me.lbl36.Name = "lbl36"
        Me.lbl36.Size = New System.Drawing.Size(84, 13)
        Me.lbl36.TabIndex = 542
        Me.lbl36.Text = "Exchange Rate:"
        Me.lbl36.Visible = False
        '
        'lbl35
        '
        Me.lbl35.AutoSize = True
        Me.lbl35.Location = New System.Drawing.Point(9, 124)
        Me.lbl35.Name = "lbl35"
        Me.lbl35.Size = New System.Drawing.Size(76, 13)
        Me.lbl35.TabIndex = 538
        Me.lbl35.Text = "Credit Amount:"
        '
        'cboSBVAT
        '
        Me.cboSBVAT.FormattingEnabled = True
        Me.cboSBVAT.Location = New System.Drawing.Point(411, 103)
        Me.cboSBVAT.Name = "cboSBVAT"
        Me.cboSBVAT.Size = New System.Drawing.Size(65, 21)
        Me.cboSBVAT.TabIndex = 12
        Me.cboSBVAT.Visible = False
        '
        'lbl37
        '
        Me.lbl37.AutoSize = True
        Me.lbl37.Location = New System.Drawing.Point(9, 166)
        Me.lbl37.Name = "lbl37"
        Me.lbl37.Size = New System.Drawing.Size(90, 13)
        Me.lbl37.TabIndex = 543
        Me.lbl37.Text = "Foreign Currency:"
        Me.lbl37.Visible = False
        '
        'txtSB9
        '
        Me.txtSB9.Location = New System.Drawing.Point(312, 36)
        Me.txtSB9.MaxLength = 10
        Me.txtSB9.Name = "txtSB9"
        Me.txtSB9.Size = New System.Drawing.Size(96, 20)
        Me.txtSB9.TabIndex = 4
        Me.txtSB9.Tag = "61"
        '
        'cbo4
        '
        Me.cbo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo4.FormattingEnabled = True
        Me.cbo4.Location = New System.Drawing.Point(213, 59)
        Me.cbo4.Name = "cbo4"
        Me.cbo4.Size = New System.Drawing.Size(96, 21)
        Me.cbo4.TabIndex = 6
        '
        'txtSB7
        '
        Me.txtSB7.Location = New System.Drawing.Point(213, 103)
        Me.txtSB7.Name = "txtSB7"
        Me.txtSB7.Size = New System.Drawing.Size(96, 20)
        Me.txtSB7.TabIndex = 10
        Me.txtSB7.Tag = "311"
        Me.txtSB7.Visible = False
        '
        'txtSB6
        '
        Me.txtSB6.Location = New System.Drawing.Point(312, 103)
        Me.txtSB6.Name = "txtSB6"
        Me.txtSB6.Size = New System.Drawing.Size(96, 20)
        Me.txtSB6.TabIndex = 11
        Me.txtSB6.Tag = "4"
        Me.txtSB6.Visible = False
        '
        'lbl32
        '
        Me.lbl32.AutoSize = True
        Me.lbl32.Location = New System.Drawing.Point(9, 40)
        Me.lbl32.Name = "lbl32"
        Me.lbl32.Size = New System.Drawing.Size(84, 13)
        Me.lbl32.TabIndex = 519
        Me.lbl32.Text = "Account/Group:"
        '
        'tbp4
        '
        Me.tbp4.Controls.Add(Me.lbl58)
        Me.tbp4.Controls.Add(Me.cbo6)
        Me.tbp4.Controls.Add(Me.cmd13)
        Me.tbp4.Controls.Add(Me.cmd7)
        Me.tbp4.Controls.Add(Me.cmd8)
        Me.tbp4.Controls.Add(Me.cmd9)
        Me.tbp4.Controls.Add(Me.pnl4)
        Me.tbp4.Controls.Add(Me.pnl3)
        Me.tbp4.Controls.Add(Me.grd1)
        Me.tbp4.Location = New System.Drawing.Point(4, 26)
        Me.tbp4.Margin = New System.Windows.Forms.Padding(0)
        Me.tbp4.Name = "tbp4"
        Me.tbp4.Size = New System.Drawing.Size(1143, 206)
        Me.tbp4.TabIndex = 2
        Me.tbp4.Text = "Recurring Bookings"
        Me.tbp4.UseVisualStyleBackColor = True
        '
        'lbl58
        '
        Me.lbl58.AutoSize = True
        Me.lbl58.Location = New System.Drawing.Point(10, 184)
        Me.lbl58.Name = "lbl58"
        Me.lbl58.Size = New System.Drawing.Size(74, 13)
        Me.lbl58.TabIndex = 971
        Me.lbl58.Text = "Records Until:"
        '
        'cbo6
        '
        Me.cbo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo6.FormattingEnabled = True
        Me.cbo6.Location = New System.Drawing.Point(90, 181)
        Me.cbo6.Name = "cbo6"
        Me.cbo6.Size = New System.Drawing.Size(109, 21)
        Me.cbo6.TabIndex = 970
        '
        'cmd13
        '
        Me.cmd13.Location = New System.Drawing.Point(476, 179)
        Me.cmd13.Name = "cmd13"
        Me.cmd13.Size = New System.Drawing.Size(109, 25)
        Me.cmd13.TabIndex = 969
        Me.cmd13.Text = "&Book"
        Me.cmd13.UseVisualStyleBackColor = True
        '
        'cmd7
        '
        Me.cmd7.Location = New System.Drawing.Point(216, 179)
        Me.cmd7.Name = "cmd7"
        Me.cmd7.Size = New System.Drawing.Size(109, 25)
        Me.cmd7.TabIndex = 965
        Me.cmd7.Text = "&Add"
        Me.cmd7.UseVisualStyleBackColor = True
        '
        'cmd8
        '
        Me.cmd8.Enabled = False
        Me.cmd8.Location = New System.Drawing.Point(346, 179)
        Me.cmd8.Name = "cmd8"
        Me.cmd8.Size = New System.Drawing.Size(109, 25)
        Me.cmd8.TabIndex = 966
        Me.cmd8.Text = "&Remove"
        Me.cmd8.UseVisualStyleBackColor = True
        '
        'cmd9
        '
        Me.cmd9.Location = New System.Drawing.Point(1025, 40)
        Me.cmd9.Name = "cmd9"
        Me.cmd9.Size = New System.Drawing.Size(109, 25)
        Me.cmd9.TabIndex = 967
        Me.cmd9.Text = "Recrea&te"
        Me.cmd9.UseVisualStyleBackColor = True
        Me.cmd9.Visible = False
        '
        'pnl4
        '
        Me.pnl4.Controls.Add(Me.chk10)
        Me.pnl4.Controls.Add(Me.chk9)
        Me.pnl4.Controls.Add(Me.txtR6)
        Me.pnl4.Controls.Add(Me.opt0)
        Me.pnl4.Controls.Add(Me.lbl48)
        Me.pnl4.Controls.Add(Me.cmd5)
        Me.pnl4.Controls.Add(Me.cmd6)
        Me.pnl4.Controls.Add(Me.lbl49)
        Me.pnl4.Controls.Add(Me.chk8)
        Me.pnl4.Controls.Add(Me.cbo3)
        Me.pnl4.Controls.Add(Me.msk3)
        Me.pnl4.Controls.Add(Me.lkp10)
        Me.pnl4.Controls.Add(Me.opt1)
        Me.pnl4.Controls.Add(Me.lkp11)
        Me.pnl4.Controls.Add(Me.msk2)
        Me.pnl4.Location = New System.Drawing.Point(610, 111)
        Me.pnl4.Name = "pnl4"
        Me.pnl4.Size = New System.Drawing.Size(451, 92)
        Me.pnl4.TabIndex = 948
        '
        'chk10
        '
        Me.chk10.AutoSize = True
        Me.chk10.Location = New System.Drawing.Point(106, 45)
        Me.chk10.Name = "chk10"
        Me.chk10.Size = New System.Drawing.Size(86, 17)
        Me.chk10.TabIndex = 948
        Me.chk10.Text = "Show Period"
        Me.chk10.UseVisualStyleBackColor = True
        '
        'chk9
        '
        Me.chk9.AutoSize = True
        Me.chk9.Location = New System.Drawing.Point(290, 45)
        Me.chk9.Name = "chk9"
        Me.chk9.Size = New System.Drawing.Size(100, 17)
        Me.chk9.TabIndex = 899
        Me.chk9.Text = "&don't book VAT"
        Me.chk9.UseVisualStyleBackColor = True
        '
        'txtR6
        '
        Me.txtR6.Location = New System.Drawing.Point(290, 1)
        Me.txtR6.Name = "txtR6"
        Me.txtR6.Size = New System.Drawing.Size(91, 20)
        Me.txtR6.TabIndex = 12
        Me.txtR6.Tag = "5A0"
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Checked = True
        Me.opt0.Location = New System.Drawing.Point(205, 3)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(90, 17)
        Me.opt0.TabIndex = 1
        Me.opt0.TabStop = True
        Me.opt0.Text = "No. of record:"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'lbl48
        '
        Me.lbl48.AutoSize = True
        Me.lbl48.Location = New System.Drawing.Point(12, 5)
        Me.lbl48.Name = "lbl48"
        Me.lbl48.Size = New System.Drawing.Size(58, 13)
        Me.lbl48.TabIndex = 869
        Me.lbl48.Text = "Periodicity:"
        '
        'cmd5
        '
        Me.cmd5.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd5.Location = New System.Drawing.Point(226, 64)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(109, 25)
        Me.cmd5.TabIndex = 947
        Me.cmd5.Text = "&Cancel"
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'cmd6
        '
        Me.cmd6.Enabled = False
        Me.cmd6.Location = New System.Drawing.Point(95, 64)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(109, 25)
        Me.cmd6.TabIndex = 945
        Me.cmd6.Text = "S&ave"
        Me.cmd6.UseVisualStyleBackColor = True
        '
        'lbl49
        '
        Me.lbl49.AutoSize = True
        Me.lbl49.Location = New System.Drawing.Point(12, 27)
        Me.lbl49.Name = "lbl49"
        Me.lbl49.Size = New System.Drawing.Size(56, 13)
        Me.lbl49.TabIndex = 871
        Me.lbl49.Text = "Valid from:"
        '
        'chk8
        '
        Me.chk8.AutoSize = True
        Me.chk8.Location = New System.Drawing.Point(205, 45)
        Me.chk8.Name = "chk8"
        Me.chk8.Size = New System.Drawing.Size(64, 17)
        Me.chk8.TabIndex = 898
        Me.chk8.Text = "&Inactive"
        Me.chk8.UseVisualStyleBackColor = True
        '
        'cbo3
        '
        Me.cbo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo3.FormattingEnabled = True
        Me.cbo3.Location = New System.Drawing.Point(106, 1)
        Me.cbo3.Name = "cbo3"
        Me.cbo3.Size = New System.Drawing.Size(91, 21)
        Me.cbo3.TabIndex = 10
        '
        'msk3
        '
        Me.msk3.Location = New System.Drawing.Point(290, 23)
        Me.msk3.Mask = "00/00/0000"
        Me.msk3.Name = "msk3"
        Me.msk3.Size = New System.Drawing.Size(69, 20)
        Me.msk3.TabIndex = 897
        Me.msk3.ValidatingType = GetType(Date)
        '
        'lkp10
        '
        Me.lkp10.Location = New System.Drawing.Point(176, 23)
        Me.lkp10.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp10.Name = "lkp10"
        Me.lkp10.Size = New System.Drawing.Size(24, 20)
        Me.lkp10.TabIndex = 882
        Me.lkp10.TabStop = False
        Me.lkp10.Text = "..."
        Me.lkp10.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(205, 25)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(75, 17)
        Me.opt1.TabIndex = 894
        Me.opt1.Text = "Valid Until:"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'lkp11
        '
        Me.lkp11.Location = New System.Drawing.Point(359, 23)
        Me.lkp11.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp11.Name = "lkp11"
        Me.lkp11.Size = New System.Drawing.Size(24, 20)
        Me.lkp11.TabIndex = 896
        Me.lkp11.TabStop = False
        Me.lkp11.Text = "..."
        Me.lkp11.UseVisualStyleBackColor = True
        '
        'msk2
        '
        Me.msk2.Location = New System.Drawing.Point(106, 23)
        Me.msk2.Mask = "00/00/0000"
        Me.msk2.Name = "msk2"
        Me.msk2.Size = New System.Drawing.Size(69, 20)
        Me.msk2.TabIndex = 11
        Me.msk2.ValidatingType = GetType(Date)
        '
        'pnl3
        '
        Me.pnl3.Controls.Add(Me.cbo11)
        Me.pnl3.Controls.Add(Me.cbo10)
        Me.pnl3.Controls.Add(Me.txtR14)
        Me.pnl3.Controls.Add(Me.vsBookText)
        Me.pnl3.Controls.Add(Me.lbl63)
        Me.pnl3.Controls.Add(Me.lbl62)
        Me.pnl3.Controls.Add(Me.lkp9)
        Me.pnl3.Controls.Add(Me.lkp8)
        Me.pnl3.Controls.Add(Me.lkp7)
        Me.pnl3.Controls.Add(Me.lkp6)
        Me.pnl3.Controls.Add(Me.lbl46)
        Me.pnl3.Controls.Add(Me.txtR8)
        Me.pnl3.Controls.Add(Me.txtR13)
        Me.pnl3.Controls.Add(Me.cbo2)
        Me.pnl3.Controls.Add(Me.lbl31)
        Me.pnl3.Controls.Add(Me.lbl30)
        Me.pnl3.Controls.Add(Me.cboRVAT)
        Me.pnl3.Controls.Add(Me.txtR7)
        Me.pnl3.Controls.Add(Me.txtR4)
        Me.pnl3.Controls.Add(Me.txtR5)
        Me.pnl3.Controls.Add(Me.lbl45)
        Me.pnl3.Controls.Add(Me.txtR3)
        Me.pnl3.Controls.Add(Me.lbl44)
        Me.pnl3.Controls.Add(Me.txtR12)
        Me.pnl3.Controls.Add(Me.txtR10)
        Me.pnl3.Controls.Add(Me.txtR11)
        Me.pnl3.Controls.Add(Me.txtR9)
        Me.pnl3.Controls.Add(Me.txtR1)
        Me.pnl3.Controls.Add(Me.lbl43)
        Me.pnl3.Controls.Add(Me.txtR0)
        Me.pnl3.Controls.Add(Me.lbl42)
        Me.pnl3.Controls.Add(Me.txtR2)
        Me.pnl3.Controls.Add(Me.lbl41)
        Me.pnl3.Controls.Add(Me.lbl47)
        Me.pnl3.Location = New System.Drawing.Point(618, 0)
        Me.pnl3.Name = "pnl3"
        Me.pnl3.Size = New System.Drawing.Size(453, 207)
        Me.pnl3.TabIndex = 946
        '
        'cbo11
        '
        Me.cbo11.DropDownWidth = 241
        Me.cbo11.FormattingEnabled = True
        Me.cbo11.ItemHeight = 13
        Me.cbo11.Location = New System.Drawing.Point(98, 47)
        Me.cbo11.Name = "cbo11"
        Me.cbo11.Size = New System.Drawing.Size(91, 21)
        Me.cbo11.TabIndex = 3
        '
        'cbo10
        '
        Me.cbo10.DropDownWidth = 241
        Me.cbo10.FormattingEnabled = True
        Me.cbo10.ItemHeight = 13
        Me.cbo10.Location = New System.Drawing.Point(98, 25)
        Me.cbo10.Name = "cbo10"
        Me.cbo10.Size = New System.Drawing.Size(91, 21)
        Me.cbo10.TabIndex = 0
        '
        'txtR14
        '
        Me.txtR14.Enabled = False
        Me.txtR14.Location = New System.Drawing.Point(282, 69)
        Me.txtR14.MaxLength = 10
        Me.txtR14.Name = "txtR14"
        Me.txtR14.Size = New System.Drawing.Size(91, 20)
        Me.txtR14.TabIndex = 967
        Me.txtR14.Tag = "61"
        Me.txtR14.Visible = False
        '
        'vsBookText
        '
        Me.vsBookText.LargeChange = 2
        Me.vsBookText.Location = New System.Drawing.Point(373, 69)
        Me.vsBookText.Maximum = 200
        Me.vsBookText.Minimum = -200
        Me.vsBookText.Name = "vsBookText"
        Me.vsBookText.Size = New System.Drawing.Size(18, 20)
        Me.vsBookText.TabIndex = 966
        Me.vsBookText.Visible = False
        '
        'lbl63
        '
        Me.lbl63.AutoSize = True
        Me.lbl63.ForeColor = System.Drawing.Color.Blue
        Me.lbl63.Location = New System.Drawing.Point(217, 51)
        Me.lbl63.Name = "lbl63"
        Me.lbl63.Size = New System.Drawing.Size(0, 13)
        Me.lbl63.TabIndex = 964
        '
        'lbl62
        '
        Me.lbl62.AutoSize = True
        Me.lbl62.ForeColor = System.Drawing.Color.Blue
        Me.lbl62.Location = New System.Drawing.Point(217, 29)
        Me.lbl62.Name = "lbl62"
        Me.lbl62.Size = New System.Drawing.Size(0, 13)
        Me.lbl62.TabIndex = 963
        '
        'lkp9
        '
        Me.lkp9.Location = New System.Drawing.Point(189, 47)
        Me.lkp9.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp9.Name = "lkp9"
        Me.lkp9.Size = New System.Drawing.Size(24, 20)
        Me.lkp9.TabIndex = 962
        Me.lkp9.TabStop = False
        Me.lkp9.Text = "..."
        Me.lkp9.UseVisualStyleBackColor = True
        '
        'lkp8
        '
        Me.lkp8.Location = New System.Drawing.Point(189, 25)
        Me.lkp8.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp8.Name = "lkp8"
        Me.lkp8.Size = New System.Drawing.Size(24, 20)
        Me.lkp8.TabIndex = 961
        Me.lkp8.TabStop = False
        Me.lkp8.Text = "..."
        Me.lkp8.UseVisualStyleBackColor = True
        '
        'lkp7
        '
        Me.lkp7.Enabled = False
        Me.lkp7.Image = CType(resources.GetObject("lkp7.Image"), System.Drawing.Image)
        Me.lkp7.Location = New System.Drawing.Point(74, 47)
        Me.lkp7.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp7.Name = "lkp7"
        Me.lkp7.Size = New System.Drawing.Size(24, 20)
        Me.lkp7.TabIndex = 960
        Me.lkp7.TabStop = False
        Me.lkp7.UseVisualStyleBackColor = True
        '
        'lkp6
        '
        Me.lkp6.Enabled = False
        Me.lkp6.Image = CType(resources.GetObject("lkp6.Image"), System.Drawing.Image)
        Me.lkp6.Location = New System.Drawing.Point(74, 25)
        Me.lkp6.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp6.Name = "lkp6"
        Me.lkp6.Size = New System.Drawing.Size(24, 20)
        Me.lkp6.TabIndex = 959
        Me.lkp6.TabStop = False
        Me.lkp6.UseVisualStyleBackColor = True
        '
        'lbl46
        '
        Me.lbl46.AutoSize = True
        Me.lbl46.Location = New System.Drawing.Point(3, 115)
        Me.lbl46.Name = "lbl46"
        Me.lbl46.Size = New System.Drawing.Size(84, 13)
        Me.lbl46.TabIndex = 945
        Me.lbl46.Text = "Exchange Rate:"
        '
        'txtR8
        '
        Me.txtR8.Location = New System.Drawing.Point(98, 111)
        Me.txtR8.Name = "txtR8"
        Me.txtR8.Size = New System.Drawing.Size(91, 20)
        Me.txtR8.TabIndex = 942
        '
        'txtR13
        '
        Me.txtR13.Location = New System.Drawing.Point(98, 132)
        Me.txtR13.Name = "txtR13"
        Me.txtR13.Size = New System.Drawing.Size(91, 20)
        Me.txtR13.TabIndex = 941
        '
        'cbo2
        '
        Me.cbo2.FormattingEnabled = True
        Me.cbo2.Location = New System.Drawing.Point(190, 132)
        Me.cbo2.Name = "cbo2"
        Me.cbo2.Size = New System.Drawing.Size(91, 21)
        Me.cbo2.TabIndex = 900
        '
        'lbl31
        '
        Me.lbl31.AutoSize = True
        Me.lbl31.Location = New System.Drawing.Point(282, 8)
        Me.lbl31.Name = "lbl31"
        Me.lbl31.Size = New System.Drawing.Size(22, 13)
        Me.lbl31.TabIndex = 877
        Me.lbl31.Text = "CO"
        '
        'lbl30
        '
        Me.lbl30.AutoSize = True
        Me.lbl30.Location = New System.Drawing.Point(190, 8)
        Me.lbl30.Name = "lbl30"
        Me.lbl30.Size = New System.Drawing.Size(21, 13)
        Me.lbl30.TabIndex = 876
        Me.lbl30.Text = "CC"
        '
        'cboRVAT
        '
        Me.cboRVAT.FormattingEnabled = True
        Me.cboRVAT.Location = New System.Drawing.Point(374, 90)
        Me.cboRVAT.Name = "cboRVAT"
        Me.cboRVAT.Size = New System.Drawing.Size(69, 21)
        Me.cboRVAT.TabIndex = 872
        Me.cboRVAT.Visible = False
        '
        'txtR7
        '
        Me.txtR7.Location = New System.Drawing.Point(282, 90)
        Me.txtR7.Name = "txtR7"
        Me.txtR7.Size = New System.Drawing.Size(91, 20)
        Me.txtR7.TabIndex = 9
        Me.txtR7.Tag = "4"
        Me.txtR7.Visible = False
        '
        'txtR4
        '
        Me.txtR4.Location = New System.Drawing.Point(190, 90)
        Me.txtR4.MaxLength = 4
        Me.txtR4.Name = "txtR4"
        Me.txtR4.Size = New System.Drawing.Size(91, 20)
        Me.txtR4.TabIndex = 8
        Me.txtR4.Tag = "311"
        Me.txtR4.Visible = False
        '
        'txtR5
        '
        Me.txtR5.Location = New System.Drawing.Point(98, 90)
        Me.txtR5.Name = "txtR5"
        Me.txtR5.Size = New System.Drawing.Size(91, 20)
        Me.txtR5.TabIndex = 7
        Me.txtR5.Tag = "4"
        '
        'lbl45
        '
        Me.lbl45.AutoSize = True
        Me.lbl45.Location = New System.Drawing.Point(3, 92)
        Me.lbl45.Name = "lbl45"
        Me.lbl45.Size = New System.Drawing.Size(46, 13)
        Me.lbl45.TabIndex = 865
        Me.lbl45.Text = "Amount:"
        '
        'txtR3
        '
        Me.txtR3.Location = New System.Drawing.Point(98, 69)
        Me.txtR3.MaxLength = 50
        Me.txtR3.Name = "txtR3"
        Me.txtR3.Size = New System.Drawing.Size(275, 20)
        Me.txtR3.TabIndex = 6
        '
        'lbl44
        '
        Me.lbl44.AutoSize = True
        Me.lbl44.Location = New System.Drawing.Point(3, 71)
        Me.lbl44.Name = "lbl44"
        Me.lbl44.Size = New System.Drawing.Size(73, 13)
        Me.lbl44.TabIndex = 863
        Me.lbl44.Text = "Booking Text:"
        '
        'txtR12
        '
        Me.txtR12.Location = New System.Drawing.Point(282, 47)
        Me.txtR12.MaxLength = 10
        Me.txtR12.Name = "txtR12"
        Me.txtR12.Size = New System.Drawing.Size(91, 20)
        Me.txtR12.TabIndex = 5
        Me.txtR12.Tag = "61"
        '
        'txtR10
        '
        Me.txtR10.Location = New System.Drawing.Point(282, 25)
        Me.txtR10.MaxLength = 10
        Me.txtR10.Name = "txtR10"
        Me.txtR10.Size = New System.Drawing.Size(91, 20)
        Me.txtR10.TabIndex = 2
        Me.txtR10.Tag = "61"
        '
        'txtR11
        '
        Me.txtR11.Location = New System.Drawing.Point(190, 47)
        Me.txtR11.MaxLength = 10
        Me.txtR11.Name = "txtR11"
        Me.txtR11.Size = New System.Drawing.Size(91, 20)
        Me.txtR11.TabIndex = 4
        Me.txtR11.Tag = "61"
        '
        'txtR9
        '
        Me.txtR9.Location = New System.Drawing.Point(190, 25)
        Me.txtR9.MaxLength = 10
        Me.txtR9.Name = "txtR9"
        Me.txtR9.Size = New System.Drawing.Size(91, 20)
        Me.txtR9.TabIndex = 1
        Me.txtR9.Tag = "61"
        '
        'txtR1
        '
        Me.txtR1.Location = New System.Drawing.Point(98, 47)
        Me.txtR1.MaxLength = 10
        Me.txtR1.Name = "txtR1"
        Me.txtR1.Size = New System.Drawing.Size(91, 20)
        Me.txtR1.TabIndex = 3
        Me.txtR1.Tag = "61"
        Me.txtR1.Visible = False
        '
        'lbl43
        '
        Me.lbl43.AutoSize = True
        Me.lbl43.Location = New System.Drawing.Point(3, 49)
        Me.lbl43.Name = "lbl43"
        Me.lbl43.Size = New System.Drawing.Size(62, 13)
        Me.lbl43.TabIndex = 857
        Me.lbl43.Text = "Credit-Acct:"
        '
        'txtR0
        '
        Me.txtR0.Location = New System.Drawing.Point(98, 25)
        Me.txtR0.MaxLength = 10
        Me.txtR0.Name = "txtR0"
        Me.txtR0.Size = New System.Drawing.Size(91, 20)
        Me.txtR0.TabIndex = 0
        Me.txtR0.Tag = "61"
        Me.txtR0.Visible = False
        '
        'lbl42
        '
        Me.lbl42.AutoSize = True
        Me.lbl42.Location = New System.Drawing.Point(3, 29)
        Me.lbl42.Name = "lbl42"
        Me.lbl42.Size = New System.Drawing.Size(60, 13)
        Me.lbl42.TabIndex = 855
        Me.lbl42.Text = "Debit-Acct:"
        '
        'txtR2
        '
        Me.txtR2.Enabled = False
        Me.txtR2.Location = New System.Drawing.Point(98, 4)
        Me.txtR2.Name = "txtR2"
        Me.txtR2.Size = New System.Drawing.Size(55, 20)
        Me.txtR2.TabIndex = 852
        '
        'lbl41
        '
        Me.lbl41.AutoSize = True
        Me.lbl41.Location = New System.Drawing.Point(3, 8)
        Me.lbl41.Name = "lbl41"
        Me.lbl41.Size = New System.Drawing.Size(21, 13)
        Me.lbl41.TabIndex = 853
        Me.lbl41.Text = "Nr:"
        '
        'lbl47
        '
        Me.lbl47.AutoSize = True
        Me.lbl47.Location = New System.Drawing.Point(3, 136)
        Me.lbl47.Name = "lbl47"
        Me.lbl47.Size = New System.Drawing.Size(90, 13)
        Me.lbl47.TabIndex = 946
        Me.lbl47.Text = "Foreign Currency:"
        '
        'grd1
        '
        Me.grd1.AllowUserToAddRows = False
        Me.grd1.AllowUserToDeleteRows = False
        Me.grd1.AllowUserToResizeRows = False
        DataGridViewCellStyle73.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle73.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle73.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle73
        Me.grd1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd1.ContextMenuStrip = Me.mnu
        Me.grd1.Location = New System.Drawing.Point(0, -2)
        Me.grd1.MultiSelect = False
        Me.grd1.Name = "grd1"
        Me.grd1.RowHeadersVisible = False
        Me.grd1.RowTemplate.Height = 18
        Me.grd1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd1.Size = New System.Drawing.Size(586, 177)
        Me.grd1.TabIndex = 968
        '
        'mnu
        '
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0, Me.mnu1, Me.mnu2, Me.mnu3, Me.mnu4, Me.mnu5, Me.mnu6, Me.mnu7, Me.mnu8, Me.ToolStripSeparator8, Me.mnu9, Me.mnu10, Me.mnu11, Me.mnu12})
        Me.mnu.Name = "MenuStrip"
        Me.mnu.Size = New System.Drawing.Size(261, 296)
        '
        'mnu0
        '
        Me.mnu0.Name = "mnu0"
        Me.mnu0.Size = New System.Drawing.Size(260, 22)
        Me.mnu0.Text = "&Show Balance"
        Me.mnu0.Visible = False
        '
        'mnu1
        '
        Me.mnu1.Name = "mnu1"
        Me.mnu1.Size = New System.Drawing.Size(260, 22)
        Me.mnu1.Text = "&Auto VAT booking"
        Me.mnu1.Visible = False
        '
        'mnu2
        '
        Me.mnu2.Name = "mnu2"
        Me.mnu2.Size = New System.Drawing.Size(260, 22)
        Me.mnu2.Text = "&Don't cancel Detailfields"
        Me.mnu2.Visible = False
        '
        'mnu3
        '
        Me.mnu3.Name = "mnu3"
        Me.mnu3.Size = New System.Drawing.Size(260, 22)
        Me.mnu3.Text = "Round &VAT Amount"
        Me.mnu3.Visible = False
        '
        'mnu4
        '
        Me.mnu4.Name = "mnu4"
        Me.mnu4.Size = New System.Drawing.Size(260, 22)
        Me.mnu4.Text = "&Counter for Voucher"
        Me.mnu4.Visible = False
        '
        'mnu5
        '
        Me.mnu5.Name = "mnu5"
        Me.mnu5.Size = New System.Drawing.Size(260, 22)
        Me.mnu5.Text = "New"
        '
        'mnu6
        '
        Me.mnu6.Name = "mnu6"
        Me.mnu6.Size = New System.Drawing.Size(260, 22)
        Me.mnu6.Text = "Edit"
        '
        'mnu7
        '
        Me.mnu7.Name = "mnu7"
        Me.mnu7.Size = New System.Drawing.Size(260, 22)
        Me.mnu7.Text = "Copy"
        Me.mnu7.Visible = False
        '
        'mnu8
        '
        Me.mnu8.Name = "mnu8"
        Me.mnu8.Size = New System.Drawing.Size(260, 22)
        Me.mnu8.Text = "Delete"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(257, 6)
        '
        'mnu9
        '
        Me.mnu9.Name = "mnu9"
        Me.mnu9.Size = New System.Drawing.Size(260, 22)
        Me.mnu9.Text = "Copy and Exchange"
        '
        'mnu10
        '
        Me.mnu10.Name = "mnu10"
        Me.mnu10.Size = New System.Drawing.Size(260, 22)
        Me.mnu10.Text = "&Don't Clear Detail fields"
        Me.mnu10.Visible = False
        '
        'mnu11
        '
        Me.mnu11.Name = "mnu11"
        Me.mnu11.Size = New System.Drawing.Size(260, 22)
        Me.mnu11.Text = "Don't us&e auto Search for Accounts"
        Me.mnu11.Visible = False
        '
        'mnu12
        '
        Me.mnu12.Name = "mnu12"
        Me.mnu12.Size = New System.Drawing.Size(260, 22)
        Me.mnu12.Text = "Always fix &FC Amount"
        '
        'exp2
        '
        Me.exp2.CanvasColor = System.Drawing.SystemColors.Control
        Me.exp2.Dock = System.Windows.Forms.DockStyle.Top
        Me.exp2.ExpandButtonVisible = False
        Me.exp2.Expanded = False
        Me.exp2.ExpandedBounds = New System.Drawing.Rectangle(0, 341, 1044, 118)
        Me.exp2.Location = New System.Drawing.Point(0, 0)
        Me.exp2.Name = "exp2"
        Me.exp2.Size = New System.Drawing.Size(1151, 26)
        '
        '
        '
        Me.exp2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.exp2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.exp2.Style.BackColor2.Color = System.Drawing.Color.White
        Me.exp2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.exp2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.exp2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.exp2.Style.GradientAngle = 90
        Me.exp2.TabIndex = 824
        Me.exp2.TitleStyle.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exp2.TitleStyle.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exp2.TitleStyle.BackgroundImagePosition = DevComponents.DotNetBar.eBackgroundImagePosition.Tile
        Me.exp2.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.exp2.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.exp2.TitleStyle.ForeColor.Color = System.Drawing.Color.Navy
        Me.exp2.TitleStyle.GradientAngle = 90
        Me.exp2.TitleText = "Enter"
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(789, 3)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(132, 17)
        Me.chk0.TabIndex = 810
        Me.chk0.Text = "&Show Account Ledger"
        Me.chk0.UseVisualStyleBackColor = True
        Me.chk0.Visible = False
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Checked = True
        Me.chk1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk1.Location = New System.Drawing.Point(789, 19)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(116, 17)
        Me.chk1.TabIndex = 811
        Me.chk1.Text = "Incl. &Trial Bookings"
        Me.chk1.UseVisualStyleBackColor = True
        Me.chk1.Visible = False
        '
        'lblFirstBalance
        '
        Me.lblFirstBalance.ForeColor = System.Drawing.Color.Blue
        Me.lblFirstBalance.Location = New System.Drawing.Point(943, 5)
        Me.lblFirstBalance.Name = "lblFirstBalance"
        Me.lblFirstBalance.Size = New System.Drawing.Size(90, 15)
        Me.lblFirstBalance.TabIndex = 816
        Me.lblFirstBalance.Text = "lblFirstBalance"
        Me.lblFirstBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFirstBalance.Visible = False
        '
        'lblFirstCredit
        '
        Me.lblFirstCredit.ForeColor = System.Drawing.Color.Blue
        Me.lblFirstCredit.Location = New System.Drawing.Point(943, 31)
        Me.lblFirstCredit.Name = "lblFirstCredit"
        Me.lblFirstCredit.Size = New System.Drawing.Size(90, 15)
        Me.lblFirstCredit.TabIndex = 817
        Me.lblFirstCredit.Text = "lblFirstCredit"
        Me.lblFirstCredit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFirstCredit.Visible = False
        '
        'lblFirstDebit
        '
        Me.lblFirstDebit.ForeColor = System.Drawing.Color.Blue
        Me.lblFirstDebit.Location = New System.Drawing.Point(958, 57)
        Me.lblFirstDebit.Name = "lblFirstDebit"
        Me.lblFirstDebit.Size = New System.Drawing.Size(90, 15)
        Me.lblFirstDebit.TabIndex = 818
        Me.lblFirstDebit.Text = "lblFirstDebit"
        Me.lblFirstDebit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblFirstDebit.Visible = False
        '
        'lblTNr
        '
        Me.lblTNr.AutoSize = True
        Me.lblTNr.Location = New System.Drawing.Point(533, 337)
        Me.lblTNr.Name = "lblTNr"
        Me.lblTNr.Size = New System.Drawing.Size(35, 13)
        Me.lblTNr.TabIndex = 807
        Me.lblTNr.Text = "lblTNr"
        Me.lblTNr.Visible = False
        '
        'lblVoucher
        '
        Me.lblVoucher.Location = New System.Drawing.Point(533, 350)
        Me.lblVoucher.Name = "lblVoucher"
        Me.lblVoucher.Size = New System.Drawing.Size(57, 13)
        Me.lblVoucher.TabIndex = 808
        Me.lblVoucher.Text = "lblVoucher"
        '
        'lblAmounts
        '
        Me.lblAmounts.Location = New System.Drawing.Point(628, 317)
        Me.lblAmounts.Name = "lblAmounts"
        Me.lblAmounts.Size = New System.Drawing.Size(58, 13)
        Me.lblAmounts.TabIndex = 809
        Me.lblAmounts.Text = "lblAmounts"
        '
        'lblAmounts1
        '
        Me.lblAmounts1.Location = New System.Drawing.Point(628, 337)
        Me.lblAmounts1.Name = "lblAmounts1"
        Me.lblAmounts1.Size = New System.Drawing.Size(64, 13)
        Me.lblAmounts1.TabIndex = 810
        Me.lblAmounts1.Text = "lblAmounts1"
        '
        'ChkSingleBooking
        '
        Me.ChkSingleBooking.AutoSize = True
        Me.ChkSingleBooking.Location = New System.Drawing.Point(692, 318)
        Me.ChkSingleBooking.Name = "ChkSingleBooking"
        Me.ChkSingleBooking.Size = New System.Drawing.Size(113, 17)
        Me.ChkSingleBooking.TabIndex = 807
        Me.ChkSingleBooking.Text = "ChkSingleBooking"
        Me.ChkSingleBooking.UseVisualStyleBackColor = True
        Me.ChkSingleBooking.Visible = False
        '
        'chkEditSplit
        '
        Me.chkEditSplit.AutoSize = True
        Me.chkEditSplit.Location = New System.Drawing.Point(745, 83)
        Me.chkEditSplit.Name = "chkEditSplit"
        Me.chkEditSplit.Size = New System.Drawing.Size(82, 17)
        Me.chkEditSplit.TabIndex = 808
        Me.chkEditSplit.Text = "chkEditSplit"
        Me.chkEditSplit.UseVisualStyleBackColor = True
        Me.chkEditSplit.Visible = False
        '
        'chkVATCalc
        '
        Me.chkVATCalc.AutoSize = True
        Me.chkVATCalc.Location = New System.Drawing.Point(490, 597)
        Me.chkVATCalc.Name = "chkVATCalc"
        Me.chkVATCalc.Size = New System.Drawing.Size(86, 17)
        Me.chkVATCalc.TabIndex = 809
        Me.chkVATCalc.Text = "chkVATCalc"
        Me.chkVATCalc.UseVisualStyleBackColor = True
        Me.chkVATCalc.Visible = False
        '
        'lblFlag0
        '
        Me.lblFlag0.AutoSize = True
        Me.lblFlag0.Location = New System.Drawing.Point(672, 601)
        Me.lblFlag0.Name = "lblFlag0"
        Me.lblFlag0.Size = New System.Drawing.Size(41, 13)
        Me.lblFlag0.TabIndex = 811
        Me.lblFlag0.Text = "CCFlag"
        Me.lblFlag0.Visible = False
        '
        'lblFlag1
        '
        Me.lblFlag1.AutoSize = True
        Me.lblFlag1.Location = New System.Drawing.Point(705, 581)
        Me.lblFlag1.Name = "lblFlag1"
        Me.lblFlag1.Size = New System.Drawing.Size(42, 13)
        Me.lblFlag1.TabIndex = 812
        Me.lblFlag1.Text = "COFlag"
        Me.lblFlag1.Visible = False
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.Location = New System.Drawing.Point(559, 581)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(44, 13)
        Me.lblMode.TabIndex = 813
        Me.lblMode.Text = "lblMode"
        Me.lblMode.Visible = False
        '
        'lblVAT0
        '
        Me.lblVAT0.AutoSize = True
        Me.lblVAT0.Location = New System.Drawing.Point(506, 659)
        Me.lblVAT0.Name = "lblVAT0"
        Me.lblVAT0.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT0.TabIndex = 815
        Me.lblVAT0.Text = "lblVAT0"
        Me.lblVAT0.Visible = False
        '
        'lblVAT1
        '
        Me.lblVAT1.AutoSize = True
        Me.lblVAT1.Location = New System.Drawing.Point(505, 692)
        Me.lblVAT1.Name = "lblVAT1"
        Me.lblVAT1.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT1.TabIndex = 816
        Me.lblVAT1.Text = "lblVAT1"
        Me.lblVAT1.Visible = False
        '
        'lblVAT2
        '
        Me.lblVAT2.AutoSize = True
        Me.lblVAT2.Location = New System.Drawing.Point(505, 712)
        Me.lblVAT2.Name = "lblVAT2"
        Me.lblVAT2.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT2.TabIndex = 817
        Me.lblVAT2.Text = "lblVAT2"
        Me.lblVAT2.Visible = False
        '
        'lblVAT3
        '
        Me.lblVAT3.AutoSize = True
        Me.lblVAT3.Location = New System.Drawing.Point(505, 735)
        Me.lblVAT3.Name = "lblVAT3"
        Me.lblVAT3.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT3.TabIndex = 818
        Me.lblVAT3.Text = "lblVAT3"
        Me.lblVAT3.Visible = False
        '
        'ChkSingleOpen
        '
        Me.ChkSingleOpen.AutoSize = True
        Me.ChkSingleOpen.Location = New System.Drawing.Point(388, 667)
        Me.ChkSingleOpen.Name = "ChkSingleOpen"
        Me.ChkSingleOpen.Size = New System.Drawing.Size(100, 17)
        Me.ChkSingleOpen.TabIndex = 819
        Me.ChkSingleOpen.Text = "ChkSingleOpen"
        Me.ChkSingleOpen.UseVisualStyleBackColor = True
        Me.ChkSingleOpen.Visible = False
        '
        'lblOption
        '
        Me.lblOption.AutoSize = True
        Me.lblOption.Location = New System.Drawing.Point(443, 712)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Size = New System.Drawing.Size(48, 13)
        Me.lblOption.TabIndex = 820
        Me.lblOption.Text = "lblOption"
        Me.lblOption.Visible = False
        '
        'chkSingleAllDel
        '
        Me.chkSingleAllDel.AutoSize = True
        Me.chkSingleAllDel.Location = New System.Drawing.Point(384, 597)
        Me.chkSingleAllDel.Name = "chkSingleAllDel"
        Me.chkSingleAllDel.Size = New System.Drawing.Size(100, 17)
        Me.chkSingleAllDel.TabIndex = 821
        Me.chkSingleAllDel.Text = "chkSingleAllDel"
        Me.chkSingleAllDel.UseVisualStyleBackColor = True
        Me.chkSingleAllDel.Visible = False
        '
        'tmr
        '
        Me.tmr.Interval = 3000
        '
        'superToolTip
        '
        Me.superToolTip.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'pnl2
        '
        Me.pnl2.Controls.Add(Me.lstTrans)
        Me.pnl2.Controls.Add(Me.grd2)
        Me.pnl2.Controls.Add(Me.chkEditSplit)
        Me.pnl2.Controls.Add(Me.ChkClearEntryForm)
        Me.pnl2.Controls.Add(Me.txtS7)
        Me.pnl2.Controls.Add(Me.lbl14)
        Me.pnl2.Controls.Add(Me.txtS6)
        Me.pnl2.Controls.Add(Me.lbl18)
        Me.pnl2.Controls.Add(Me.grd0)
        Me.pnl2.Controls.Add(Me.exp1)
        Me.pnl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl2.Location = New System.Drawing.Point(0, 419)
        Me.pnl2.Name = "pnl2"
        Me.pnl2.Size = New System.Drawing.Size(1151, 359)
        Me.pnl2.TabIndex = 823
        '
        'lstTrans
        '
        Me.lstTrans.FormattingEnabled = True
        Me.lstTrans.Location = New System.Drawing.Point(675, 119)
        Me.lstTrans.Name = "lstTrans"
        Me.lstTrans.Size = New System.Drawing.Size(145, 134)
        Me.lstTrans.TabIndex = 832
        Me.lstTrans.Visible = False
        '
        'grd2
        '
        Me.grd2.AllowUserToAddRows = False
        Me.grd2.AllowUserToDeleteRows = False
        Me.grd2.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grd2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd2.ContextMenuStrip = Me.mnu
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd2.DefaultCellStyle = DataGridViewCellStyle3
        Me.grd2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grd2.Location = New System.Drawing.Point(0, 26)
        Me.grd2.MultiSelect = False
        Me.grd2.Name = "grd2"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd2.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grd2.RowHeadersWidth = 25
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd2.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grd2.RowTemplate.Height = 18
        Me.grd2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd2.ShowCellToolTips = False
        Me.grd2.Size = New System.Drawing.Size(1151, 333)
        Me.grd2.TabIndex = 831
        Me.grd2.Visible = False
        '
        'ChkClearEntryForm
        '
        Me.ChkClearEntryForm.AutoSize = True
        Me.ChkClearEntryForm.Location = New System.Drawing.Point(517, 193)
        Me.ChkClearEntryForm.Name = "ChkClearEntryForm"
        Me.ChkClearEntryForm.Size = New System.Drawing.Size(116, 17)
        Me.ChkClearEntryForm.TabIndex = 830
        Me.ChkClearEntryForm.Text = "ChkClearEntryForm"
        Me.ChkClearEntryForm.UseVisualStyleBackColor = True
        Me.ChkClearEntryForm.Visible = False
        '
        'grd0
        '
        Me.grd0.AllowUserToAddRows = False
        Me.grd0.AllowUserToDeleteRows = False
        Me.grd0.AllowUserToOrderColumns = True
        Me.grd0.AllowUserToResizeRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd0.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd0.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grd0.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd0.ContextMenuStrip = Me.mnu
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd0.DefaultCellStyle = DataGridViewCellStyle7
        Me.grd0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd0.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grd0.Location = New System.Drawing.Point(0, 26)
        Me.grd0.MultiSelect = False
        Me.grd0.Name = "grd0"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd0.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grd0.RowHeadersWidth = 25
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd0.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grd0.RowTemplate.Height = 18
        Me.grd0.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd0.ShowCellToolTips = False
        Me.grd0.Size = New System.Drawing.Size(1151, 333)
        Me.grd0.TabIndex = 816
        '
        'exp1
        '
        Me.exp1.CanvasColor = System.Drawing.SystemColors.Control
        Me.exp1.Dock = System.Windows.Forms.DockStyle.Top
        Me.exp1.ExpandButtonVisible = False
        Me.exp1.Expanded = False
        Me.exp1.ExpandedBounds = New System.Drawing.Rectangle(0, 0, 793, 118)
        Me.exp1.Location = New System.Drawing.Point(0, 0)
        Me.exp1.Name = "exp1"
        Me.exp1.Size = New System.Drawing.Size(1151, 26)
        '
        '
        '
        Me.exp1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.exp1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.exp1.Style.BackColor2.Color = System.Drawing.Color.White
        Me.exp1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.exp1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.exp1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.exp1.Style.GradientAngle = 90
        Me.exp1.TabIndex = 815
        Me.exp1.TitleStyle.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exp1.TitleStyle.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(175, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exp1.TitleStyle.BackgroundImagePosition = DevComponents.DotNetBar.eBackgroundImagePosition.Tile
        Me.exp1.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.exp1.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.exp1.TitleStyle.ForeColor.Color = System.Drawing.Color.Navy
        Me.exp1.TitleStyle.GradientAngle = 90
        Me.exp1.TitleText = "Overview"
        '
        'frmRecording
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1151, 778)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.pnl2)
        Me.Controls.Add(Me.chkSingleAllDel)
        Me.Controls.Add(Me.lblOption)
        Me.Controls.Add(Me.ChkSingleOpen)
        Me.Controls.Add(Me.lblVAT3)
        Me.Controls.Add(Me.lblVAT2)
        Me.Controls.Add(Me.lblVAT1)
        Me.Controls.Add(Me.lblVAT0)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.lblFlag1)
        Me.Controls.Add(Me.lblFlag0)
        Me.Controls.Add(Me.chkVATCalc)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.ChkSingleBooking)
        Me.Controls.Add(Me.exp0)
        Me.Controls.Add(Me.lblAmounts1)
        Me.Controls.Add(Me.tlbr)
        Me.Controls.Add(Me.lblAmounts)
        Me.Controls.Add(Me.lblTNr)
        Me.Controls.Add(Me.lblVoucher)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRecording"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tabc0.ResumeLayout(False)
        Me.tbp0.ResumeLayout(False)
        Me.tbp1.ResumeLayout(False)
        Me.tlbr.ResumeLayout(False)
        Me.tlbr.PerformLayout()
        Me.grp3.ResumeLayout(False)
        Me.grp3.PerformLayout()
        Me.pnl1.ResumeLayout(False)
        Me.pnl1.PerformLayout()
        Me.exp0.ResumeLayout(False)
        Me.exp0.PerformLayout()
        Me.grp.ResumeLayout(False)
        CType(Me.pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl.ResumeLayout(False)
        Me.pnl.PerformLayout()
        Me.tabc1.ResumeLayout(False)
        Me.tbp2.ResumeLayout(False)
        Me.tbp3.ResumeLayout(False)
        Me.tabc2.ResumeLayout(False)
        Me.tbp5.ResumeLayout(False)
        Me.tbp6.ResumeLayout(False)
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.pnl5.ResumeLayout(False)
        Me.pnl5.PerformLayout()
        Me.tbp4.ResumeLayout(False)
        Me.tbp4.PerformLayout()
        Me.pnl4.ResumeLayout(False)
        Me.pnl4.PerformLayout()
        Me.pnl3.ResumeLayout(False)
        Me.pnl3.PerformLayout()
        CType(Me.grd1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnu.ResumeLayout(False)
        Me.pnl2.ResumeLayout(False)
        Me.pnl2.PerformLayout()
        CType(Me.grd2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
