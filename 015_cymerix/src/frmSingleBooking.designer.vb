Partial Class frmSingleBooking
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSingleBooking))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.tlbr = New System.Windows.Forms.ToolStrip
        Me.btn0 = New System.Windows.Forms.ToolStripButton
        Me.btn1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.btn2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btn3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btn4 = New System.Windows.Forms.ToolStripButton
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.lblVal0 = New System.Windows.Forms.Label
        Me.lblVal1 = New System.Windows.Forms.Label
        Me.cmd2 = New System.Windows.Forms.Button
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.cbo1 = New System.Windows.Forms.ComboBox
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.txt8 = New System.Windows.Forms.TextBox
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.cboVAT = New System.Windows.Forms.ComboBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.txt9 = New System.Windows.Forms.TextBox
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.txt7 = New System.Windows.Forms.TextBox
        Me.txt6 = New System.Windows.Forms.TextBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.grd = New System.Windows.Forms.DataGridView
        Me.lbl8 = New System.Windows.Forms.Label
        Me.lbl7 = New System.Windows.Forms.Label
        Me.lbl6 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblAmounts = New System.Windows.Forms.Label
        Me.lblVAT3 = New System.Windows.Forms.Label
        Me.lblVAT2 = New System.Windows.Forms.Label
        Me.lblVAT1 = New System.Windows.Forms.Label
        Me.lblVAT0 = New System.Windows.Forms.Label
        Me.chkVATCalc = New System.Windows.Forms.CheckBox
        Me.lblSequence = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblTNr = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.cmd3 = New System.Windows.Forms.Button
        Me.mnu0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu = New System.Windows.Forms.MenuStrip
        Me.tabc0 = New System.Windows.Forms.TabControl
        Me.tbp0 = New System.Windows.Forms.TabPage
        Me.lst1 = New System.Windows.Forms.ListBox
        Me.lst5 = New System.Windows.Forms.ListBox
        Me.lst4 = New System.Windows.Forms.ListBox
        Me.lst3 = New System.Windows.Forms.ListBox
        Me.lst2 = New System.Windows.Forms.ListBox
        Me.lst0 = New System.Windows.Forms.ListBox
        Me.tbp1 = New System.Windows.Forms.TabPage
        Me.lst6 = New System.Windows.Forms.ListBox
        Me.tlbr.SuspendLayout()
        Me.grp0.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnu.SuspendLayout()
        Me.tabc0.SuspendLayout()
        Me.tbp0.SuspendLayout()
        Me.tbp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlbr
        '
        Me.tlbr.BackColor = System.Drawing.Color.White
        Me.tlbr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn0, Me.btn1, Me.ToolStripSeparator5, Me.btn2, Me.ToolStripSeparator1, Me.btn3, Me.ToolStripSeparator2, Me.btn4})
        Me.tlbr.Location = New System.Drawing.Point(0, 24)
        Me.tlbr.Name = "tlbr"
        Me.tlbr.Size = New System.Drawing.Size(807, 25)
        Me.tlbr.TabIndex = 817
        Me.tlbr.Text = "ToolStrip1"
        '
        'btn0
        '
        Me.btn0.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn0.Image = CType(resources.GetObject("btn0.Image"), System.Drawing.Image)
        Me.btn0.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(23, 22)
        Me.btn0.Text = "Open"
        '
        'btn1
        '
        Me.btn1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn1.Image = CType(resources.GetObject("btn1.Image"), System.Drawing.Image)
        Me.btn1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(23, 22)
        Me.btn1.Text = "Delete"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btn2
        '
        Me.btn2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn2.Image = CType(resources.GetObject("btn2.Image"), System.Drawing.Image)
        Me.btn2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(23, 22)
        Me.btn2.Text = "Load Default Grid"
        Me.btn2.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator1.Visible = False
        '
        'btn3
        '
        Me.btn3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn3.Image = CType(resources.GetObject("btn3.Image"), System.Drawing.Image)
        Me.btn3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(23, 22)
        Me.btn3.Text = "Print Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btn4
        '
        Me.btn4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn4.Image = CType(resources.GetObject("btn4.Image"), System.Drawing.Image)
        Me.btn4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(23, 22)
        Me.btn4.Text = "Book Standing Orders"
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(718, 45)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 821
        Me.lblFormNum.Text = "7.11.01.000"
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(544, 60)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(109, 25)
        Me.cmd1.TabIndex = 1
        Me.cmd1.Text = "S&ave"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Location = New System.Drawing.Point(668, 58)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(109, 25)
        Me.cmd0.TabIndex = 2
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.lblVal0)
        Me.grp0.Controls.Add(Me.lblVal1)
        Me.grp0.Controls.Add(Me.cmd2)
        Me.grp0.Controls.Add(Me.txt0)
        Me.grp0.Controls.Add(Me.txt1)
        Me.grp0.Controls.Add(Me.txt5)
        Me.grp0.Controls.Add(Me.txt4)
        Me.grp0.Controls.Add(Me.lbl1)
        Me.grp0.Controls.Add(Me.lbl2)
        Me.grp0.Controls.Add(Me.cbo1)
        Me.grp0.Controls.Add(Me.txt3)
        Me.grp0.Controls.Add(Me.txt8)
        Me.grp0.Controls.Add(Me.txt2)
        Me.grp0.Controls.Add(Me.lbl4)
        Me.grp0.Controls.Add(Me.lbl3)
        Me.grp0.Controls.Add(Me.cboVAT)
        Me.grp0.Controls.Add(Me.lbl5)
        Me.grp0.Controls.Add(Me.txt9)
        Me.grp0.Controls.Add(Me.cbo0)
        Me.grp0.Controls.Add(Me.txt7)
        Me.grp0.Controls.Add(Me.txt6)
        Me.grp0.Controls.Add(Me.lbl0)
        Me.grp0.Location = New System.Drawing.Point(11, 64)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(499, 145)
        Me.grp0.TabIndex = 0
        Me.grp0.TabStop = False
        Me.grp0.Text = "D&etails"
        '
        'lblVal0
        '
        Me.lblVal0.AutoSize = True
        Me.lblVal0.Location = New System.Drawing.Point(227, 66)
        Me.lblVal0.Name = "lblVal0"
        Me.lblVal0.Size = New System.Drawing.Size(0, 13)
        Me.lblVal0.TabIndex = 840
        Me.lblVal0.Tag = "0"
        Me.lblVal0.Visible = False
        '
        'lblVal1
        '
        Me.lblVal1.AutoSize = True
        Me.lblVal1.Location = New System.Drawing.Point(228, 86)
        Me.lblVal1.Name = "lblVal1"
        Me.lblVal1.Size = New System.Drawing.Size(0, 13)
        Me.lblVal1.TabIndex = 839
        Me.lblVal1.Visible = False
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(6, 117)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(109, 25)
        Me.cmd2.TabIndex = 13
        Me.cmd2.Text = "&OK"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(114, 19)
        Me.txt0.MaxLength = 10
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(108, 20)
        Me.txt0.TabIndex = 0
        Me.txt0.Tag = "61"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(114, 40)
        Me.txt1.MaxLength = 50
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(260, 20)
        Me.txt1.TabIndex = 3
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(114, 124)
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(108, 20)
        Me.txt5.TabIndex = 11
        Me.txt5.Tag = "4"
        Me.txt5.Visible = False
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(114, 103)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(108, 20)
        Me.txt4.TabIndex = 10
        Me.txt4.Tag = "594"
        Me.txt4.Visible = False
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(9, 44)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(73, 13)
        Me.lbl1.TabIndex = 521
        Me.lbl1.Text = "Booking Text:"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(9, 65)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(74, 13)
        Me.lbl2.TabIndex = 532
        Me.lbl2.Text = "Debit Amount:"
        '
        'cbo1
        '
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(224, 124)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(68, 21)
        Me.cbo1.TabIndex = 12
        Me.cbo1.Visible = False
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(114, 82)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(108, 20)
        Me.txt3.TabIndex = 9
        Me.txt3.Tag = "4"
        '
        'txt8
        '
        Me.txt8.Location = New System.Drawing.Point(376, 19)
        Me.txt8.MaxLength = 10
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(108, 20)
        Me.txt8.TabIndex = 2
        Me.txt8.Tag = "61"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(114, 61)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(108, 20)
        Me.txt2.TabIndex = 5
        Me.txt2.Tag = "4"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(9, 107)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(84, 13)
        Me.lbl4.TabIndex = 542
        Me.lbl4.Text = "Exchange Rate:"
        Me.lbl4.Visible = False
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(9, 86)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(76, 13)
        Me.lbl3.TabIndex = 538
        Me.lbl3.Text = "Credit Amount:"
        '
        'cboVAT
        '
        Me.cboVAT.FormattingEnabled = True
        Me.cboVAT.Location = New System.Drawing.Point(377, 61)
        Me.cboVAT.Name = "cboVAT"
        Me.cboVAT.Size = New System.Drawing.Size(65, 21)
        Me.cboVAT.TabIndex = 8
        Me.cboVAT.Visible = False
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(9, 128)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(90, 13)
        Me.lbl5.TabIndex = 543
        Me.lbl5.Text = "Foreign Currency:"
        Me.lbl5.Visible = False
        '
        'txt9
        '
        Me.txt9.Location = New System.Drawing.Point(376, 40)
        Me.txt9.MaxLength = 10
        Me.txt9.Name = "txt9"
        Me.txt9.Size = New System.Drawing.Size(108, 20)
        Me.txt9.TabIndex = 4
        Me.txt9.Tag = "61"
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(284, 19)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(90, 21)
        Me.cbo0.TabIndex = 1
        '
        'txt7
        '
        Me.txt7.Location = New System.Drawing.Point(224, 61)
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(59, 20)
        Me.txt7.TabIndex = 6
        Me.txt7.Tag = "311"
        Me.txt7.Visible = False
        '
        'txt6
        '
        Me.txt6.Location = New System.Drawing.Point(285, 61)
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(90, 20)
        Me.txt6.TabIndex = 7
        Me.txt6.Tag = "4"
        Me.txt6.Visible = False
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(9, 23)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(84, 13)
        Me.lbl0.TabIndex = 519
        Me.lbl0.Text = "Account/Group:"
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        Me.grd.AllowUserToOrderColumns = True
        Me.grd.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grd.Location = New System.Drawing.Point(12, 215)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.RowHeadersWidth = 25
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grd.RowTemplate.Height = 18
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.ShowCellToolTips = False
        Me.grd.Size = New System.Drawing.Size(787, 209)
        Me.grd.TabIndex = 838
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(480, 469)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(61, 13)
        Me.lbl8.TabIndex = 836
        Me.lbl8.Text = "Differences"
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(480, 450)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(91, 13)
        Me.lbl7.TabIndex = 835
        Me.lbl7.Text = "Total Debit/Credit"
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(480, 431)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(54, 13)
        Me.lbl6.TabIndex = 834
        Me.lbl6.Text = "Excl. VAT"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(649, 431)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(45, 13)
        Me.Label19.TabIndex = 833
        Me.Label19.Text = "Label19"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(578, 431)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(45, 13)
        Me.Label18.TabIndex = 832
        Me.Label18.Text = "Label18"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(721, 431)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 13)
        Me.Label17.TabIndex = 831
        Me.Label17.Text = "Label17"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmounts
        '
        Me.lblAmounts.Location = New System.Drawing.Point(232, 433)
        Me.lblAmounts.Name = "lblAmounts"
        Me.lblAmounts.Size = New System.Drawing.Size(87, 21)
        Me.lblAmounts.TabIndex = 830
        Me.lblAmounts.Text = "lblAmounts"
        Me.lblAmounts.Visible = False
        '
        'lblVAT3
        '
        Me.lblVAT3.AutoSize = True
        Me.lblVAT3.Location = New System.Drawing.Point(153, 477)
        Me.lblVAT3.Name = "lblVAT3"
        Me.lblVAT3.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT3.TabIndex = 829
        Me.lblVAT3.Text = "lblVAT3"
        Me.lblVAT3.Visible = False
        '
        'lblVAT2
        '
        Me.lblVAT2.AutoSize = True
        Me.lblVAT2.Location = New System.Drawing.Point(153, 464)
        Me.lblVAT2.Name = "lblVAT2"
        Me.lblVAT2.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT2.TabIndex = 828
        Me.lblVAT2.Text = "lblVAT2"
        Me.lblVAT2.Visible = False
        '
        'lblVAT1
        '
        Me.lblVAT1.AutoSize = True
        Me.lblVAT1.Location = New System.Drawing.Point(153, 447)
        Me.lblVAT1.Name = "lblVAT1"
        Me.lblVAT1.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT1.TabIndex = 827
        Me.lblVAT1.Text = "lblVAT1"
        Me.lblVAT1.Visible = False
        '
        'lblVAT0
        '
        Me.lblVAT0.AutoSize = True
        Me.lblVAT0.Location = New System.Drawing.Point(153, 433)
        Me.lblVAT0.Name = "lblVAT0"
        Me.lblVAT0.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT0.TabIndex = 826
        Me.lblVAT0.Text = "lblVAT0"
        Me.lblVAT0.Visible = False
        '
        'chkVATCalc
        '
        Me.chkVATCalc.AutoSize = True
        Me.chkVATCalc.Location = New System.Drawing.Point(12, 430)
        Me.chkVATCalc.Name = "chkVATCalc"
        Me.chkVATCalc.Size = New System.Drawing.Size(71, 17)
        Me.chkVATCalc.TabIndex = 825
        Me.chkVATCalc.Text = "Calc VAT"
        Me.chkVATCalc.UseVisualStyleBackColor = True
        Me.chkVATCalc.Visible = False
        '
        'lblSequence
        '
        Me.lblSequence.AutoSize = True
        Me.lblSequence.Location = New System.Drawing.Point(240, 454)
        Me.lblSequence.Name = "lblSequence"
        Me.lblSequence.Size = New System.Drawing.Size(66, 13)
        Me.lblSequence.TabIndex = 824
        Me.lblSequence.Text = "lblSequence"
        Me.lblSequence.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(722, 469)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(45, 13)
        Me.Label16.TabIndex = 823
        Me.Label16.Text = "Label16"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(722, 450)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 13)
        Me.Label15.TabIndex = 822
        Me.Label15.Text = "Label15"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(750, 431)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(45, 13)
        Me.Label14.TabIndex = 821
        Me.Label14.Text = "Label14"
        Me.Label14.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(649, 469)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(45, 13)
        Me.Label13.TabIndex = 820
        Me.Label13.Text = "Label13"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(578, 469)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(45, 13)
        Me.Label12.TabIndex = 819
        Me.Label12.Text = "Label12"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTNr
        '
        Me.lblTNr.AutoSize = True
        Me.lblTNr.Location = New System.Drawing.Point(247, 473)
        Me.lblTNr.Name = "lblTNr"
        Me.lblTNr.Size = New System.Drawing.Size(35, 13)
        Me.lblTNr.TabIndex = 818
        Me.lblTNr.Text = "lblTNr"
        Me.lblTNr.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(649, 450)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(45, 13)
        Me.Label11.TabIndex = 817
        Me.Label11.Text = "Label11"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(578, 450)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 13)
        Me.Label10.TabIndex = 816
        Me.Label10.Text = "Label10"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(11, 460)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(101, 17)
        Me.chk0.TabIndex = 839
        Me.chk0.Text = "Autom. Booking"
        Me.chk0.UseVisualStyleBackColor = True
        Me.chk0.Visible = False
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(12, 477)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(106, 17)
        Me.chk1.TabIndex = 840
        Me.chk1.Text = "Foreign Currency"
        Me.chk1.UseVisualStyleBackColor = True
        Me.chk1.Visible = False
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(386, 289)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(109, 25)
        Me.cmd3.TabIndex = 841
        Me.cmd3.Text = "&Delete"
        Me.cmd3.UseVisualStyleBackColor = True
        Me.cmd3.Visible = False
        '
        'mnu0
        '
        Me.mnu0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0_0, Me.mnu0_1})
        Me.mnu0.Name = "mnu0"
        Me.mnu0.Size = New System.Drawing.Size(35, 20)
        Me.mnu0.Text = "&File"
        '
        'mnu0_0
        '
        Me.mnu0_0.Name = "mnu0_0"
        Me.mnu0_0.Size = New System.Drawing.Size(116, 22)
        Me.mnu0_0.Text = "&Open"
        '
        'mnu0_1
        '
        Me.mnu0_1.Name = "mnu0_1"
        Me.mnu0_1.Size = New System.Drawing.Size(116, 22)
        Me.mnu0_1.Text = "&Delete"
        '
        'mnu1
        '
        Me.mnu1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu1_0, Me.mnu1_1})
        Me.mnu1.Name = "mnu1"
        Me.mnu1.Size = New System.Drawing.Size(56, 20)
        Me.mnu1.Text = "O&ptions"
        '
        'mnu1_0
        '
        Me.mnu1_0.Checked = True
        Me.mnu1_0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnu1_0.Name = "mnu1_0"
        Me.mnu1_0.Size = New System.Drawing.Size(196, 22)
        Me.mnu1_0.Text = "&Autom. VAT booking"
        '
        'mnu1_1
        '
        Me.mnu1_1.Name = "mnu1_1"
        Me.mnu1_1.Size = New System.Drawing.Size(196, 22)
        Me.mnu1_1.Text = "&Don't Clear Detail fields"
        '
        'mnu2
        '
        Me.mnu2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu2_0})
        Me.mnu2.Name = "mnu2"
        Me.mnu2.Size = New System.Drawing.Size(44, 20)
        Me.mnu2.Text = "&Tools"
        '
        'mnu2_0
        '
        Me.mnu2_0.Name = "mnu2_0"
        Me.mnu2_0.Size = New System.Drawing.Size(145, 22)
        Me.mnu2_0.Text = "&Restore Grid"
        '
        'mnu
        '
        Me.mnu.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0, Me.mnu1, Me.mnu2})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.Name = "mnu"
        Me.mnu.Size = New System.Drawing.Size(807, 24)
        Me.mnu.TabIndex = 816
        Me.mnu.Text = "MenuStrip1"
        '
        'tabc0
        '
        Me.tabc0.Controls.Add(Me.tbp0)
        Me.tabc0.Controls.Add(Me.tbp1)
        Me.tabc0.ItemSize = New System.Drawing.Size(110, 22)
        Me.tabc0.Location = New System.Drawing.Point(516, 89)
        Me.tabc0.Name = "tabc0"
        Me.tabc0.SelectedIndex = 0
        Me.tabc0.Size = New System.Drawing.Size(286, 120)
        Me.tabc0.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabc0.TabIndex = 842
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
        Me.tbp0.Size = New System.Drawing.Size(278, 90)
        Me.tbp0.TabIndex = 0
        Me.tbp0.Text = "Accounts"
        Me.tbp0.UseVisualStyleBackColor = True
        '
        'lst1
        '
        Me.lst1.FormattingEnabled = True
        Me.lst1.Location = New System.Drawing.Point(4, 4)
        Me.lst1.Name = "lst1"
        Me.lst1.Size = New System.Drawing.Size(269, 82)
        Me.lst1.TabIndex = 811
        Me.lst1.Visible = False
        '
        'lst5
        '
        Me.lst5.FormattingEnabled = True
        Me.lst5.Location = New System.Drawing.Point(4, 4)
        Me.lst5.Name = "lst5"
        Me.lst5.Size = New System.Drawing.Size(269, 82)
        Me.lst5.TabIndex = 807
        Me.lst5.Visible = False
        '
        'lst4
        '
        Me.lst4.FormattingEnabled = True
        Me.lst4.Location = New System.Drawing.Point(4, 4)
        Me.lst4.Name = "lst4"
        Me.lst4.Size = New System.Drawing.Size(269, 82)
        Me.lst4.TabIndex = 806
        Me.lst4.Visible = False
        '
        'lst3
        '
        Me.lst3.FormattingEnabled = True
        Me.lst3.Location = New System.Drawing.Point(4, 4)
        Me.lst3.Name = "lst3"
        Me.lst3.Size = New System.Drawing.Size(269, 82)
        Me.lst3.TabIndex = 805
        Me.lst3.Visible = False
        '
        'lst2
        '
        Me.lst2.FormattingEnabled = True
        Me.lst2.Location = New System.Drawing.Point(4, 4)
        Me.lst2.Name = "lst2"
        Me.lst2.Size = New System.Drawing.Size(269, 82)
        Me.lst2.TabIndex = 803
        Me.lst2.Visible = False
        '
        'lst0
        '
        Me.lst0.FormattingEnabled = True
        Me.lst0.Location = New System.Drawing.Point(4, 4)
        Me.lst0.Name = "lst0"
        Me.lst0.Size = New System.Drawing.Size(269, 82)
        Me.lst0.TabIndex = 20
        '
        'tbp1
        '
        Me.tbp1.Controls.Add(Me.lst6)
        Me.tbp1.Location = New System.Drawing.Point(4, 26)
        Me.tbp1.Name = "tbp1"
        Me.tbp1.Padding = New System.Windows.Forms.Padding(3)
        Me.tbp1.Size = New System.Drawing.Size(278, 90)
        Me.tbp1.TabIndex = 1
        Me.tbp1.Text = "Booking Templates"
        Me.tbp1.UseVisualStyleBackColor = True
        '
        'lst6
        '
        Me.lst6.FormattingEnabled = True
        Me.lst6.Location = New System.Drawing.Point(4, 4)
        Me.lst6.Name = "lst6"
        Me.lst6.Size = New System.Drawing.Size(269, 82)
        Me.lst6.TabIndex = 22
        '
        'frmSingleBooking
        '
        Me.AcceptButton = Me.cmd2
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(807, 500)
        Me.ControlBox = False
        Me.Controls.Add(Me.tabc0)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.chk1)
        Me.Controls.Add(Me.chk0)
        Me.Controls.Add(Me.lblAmounts)
        Me.Controls.Add(Me.lbl8)
        Me.Controls.Add(Me.lblVAT3)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.lblVAT2)
        Me.Controls.Add(Me.lbl7)
        Me.Controls.Add(Me.lblVAT1)
        Me.Controls.Add(Me.lblVAT0)
        Me.Controls.Add(Me.chkVATCalc)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.lblSequence)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.lblTNr)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.tlbr)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.mnu)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.lblFormNum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSingleBooking"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sammelbuchungen"
        Me.tlbr.ResumeLayout(False)
        Me.tlbr.PerformLayout()
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.tabc0.ResumeLayout(False)
        Me.tbp0.ResumeLayout(False)
        Me.tbp1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
