<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmApplyFilter
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tabc0 = New System.Windows.Forms.TabControl()
        Me.tbp0 = New System.Windows.Forms.TabPage()
        Me.txt23 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt22 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt18 = New System.Windows.Forms.TextBox()
        Me.txt9 = New System.Windows.Forms.TextBox()
        Me.lbl21 = New System.Windows.Forms.Label()
        Me.txt8 = New System.Windows.Forms.TextBox()
        Me.lbl20 = New System.Windows.Forms.Label()
        Me.opt2 = New System.Windows.Forms.RadioButton()
        Me.opt1 = New System.Windows.Forms.RadioButton()
        Me.opt0 = New System.Windows.Forms.RadioButton()
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.chk0 = New System.Windows.Forms.CheckBox()
        Me.lbl14 = New System.Windows.Forms.Label()
        Me.txt21 = New System.Windows.Forms.TextBox()
        Me.lbl15 = New System.Windows.Forms.Label()
        Me.txt20 = New System.Windows.Forms.TextBox()
        Me.lbl12 = New System.Windows.Forms.Label()
        Me.txt19 = New System.Windows.Forms.TextBox()
        Me.lbl13 = New System.Windows.Forms.Label()
        Me.lbl10 = New System.Windows.Forms.Label()
        Me.txt17 = New System.Windows.Forms.TextBox()
        Me.lbl11 = New System.Windows.Forms.Label()
        Me.txt16 = New System.Windows.Forms.TextBox()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.txt15 = New System.Windows.Forms.TextBox()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.txt14 = New System.Windows.Forms.TextBox()
        Me.cbo6 = New System.Windows.Forms.ComboBox()
        Me.lbl9 = New System.Windows.Forms.Label()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.cbo5 = New System.Windows.Forms.ComboBox()
        Me.cbo4 = New System.Windows.Forms.ComboBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.cbo3 = New System.Windows.Forms.ComboBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.txt13 = New System.Windows.Forms.TextBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.txt12 = New System.Windows.Forms.TextBox()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.txt11 = New System.Windows.Forms.TextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.txt10 = New System.Windows.Forms.TextBox()
        Me.lblFormNum0 = New System.Windows.Forms.Label()
        Me.tbp1 = New System.Windows.Forms.TabPage()
        Me.lblFormNum2 = New System.Windows.Forms.Label()
        Me.lbl17 = New System.Windows.Forms.Label()
        Me.cbo0 = New System.Windows.Forms.ComboBox()
        Me.lbl19 = New System.Windows.Forms.Label()
        Me.lbl18 = New System.Windows.Forms.Label()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.lbl16 = New System.Windows.Forms.Label()
        Me.lst0 = New System.Windows.Forms.ListBox()
        Me.lst1 = New System.Windows.Forms.ListBox()
        Me.MaskedTextBox1 = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.lblSortOrder = New System.Windows.Forms.Label()
        Me.cbo8 = New System.Windows.Forms.ComboBox()
        Me.cbo7 = New System.Windows.Forms.ComboBox()
        Me.tabc0.SuspendLayout()
        Me.tbp0.SuspendLayout()
        Me.grp0.SuspendLayout()
        Me.tbp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabc0
        '
        Me.tabc0.Controls.Add(Me.tbp0)
        Me.tabc0.Controls.Add(Me.tbp1)
        Me.tabc0.ItemSize = New System.Drawing.Size(190, 22)
        Me.tabc0.Location = New System.Drawing.Point(5, 8)
        Me.tabc0.Name = "tabc0"
        Me.tabc0.SelectedIndex = 0
        Me.tabc0.Size = New System.Drawing.Size(388, 328)
        Me.tabc0.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabc0.TabIndex = 1
        '
        'tbp0
        '
        Me.tbp0.Controls.Add(Me.cbo8)
        Me.tbp0.Controls.Add(Me.cbo7)
        Me.tbp0.Controls.Add(Me.txt23)
        Me.tbp0.Controls.Add(Me.Label3)
        Me.tbp0.Controls.Add(Me.txt22)
        Me.tbp0.Controls.Add(Me.Label2)
        Me.tbp0.Controls.Add(Me.txt18)
        Me.tbp0.Controls.Add(Me.txt9)
        Me.tbp0.Controls.Add(Me.lbl21)
        Me.tbp0.Controls.Add(Me.txt8)
        Me.tbp0.Controls.Add(Me.lbl20)
        Me.tbp0.Controls.Add(Me.opt2)
        Me.tbp0.Controls.Add(Me.opt1)
        Me.tbp0.Controls.Add(Me.opt0)
        Me.tbp0.Controls.Add(Me.grp0)
        Me.tbp0.Controls.Add(Me.lbl14)
        Me.tbp0.Controls.Add(Me.txt21)
        Me.tbp0.Controls.Add(Me.lbl15)
        Me.tbp0.Controls.Add(Me.txt20)
        Me.tbp0.Controls.Add(Me.lbl12)
        Me.tbp0.Controls.Add(Me.txt19)
        Me.tbp0.Controls.Add(Me.lbl13)
        Me.tbp0.Controls.Add(Me.lbl10)
        Me.tbp0.Controls.Add(Me.txt17)
        Me.tbp0.Controls.Add(Me.lbl11)
        Me.tbp0.Controls.Add(Me.txt16)
        Me.tbp0.Controls.Add(Me.lbl6)
        Me.tbp0.Controls.Add(Me.txt15)
        Me.tbp0.Controls.Add(Me.lbl7)
        Me.tbp0.Controls.Add(Me.txt14)
        Me.tbp0.Controls.Add(Me.cbo6)
        Me.tbp0.Controls.Add(Me.lbl9)
        Me.tbp0.Controls.Add(Me.lbl8)
        Me.tbp0.Controls.Add(Me.cbo5)
        Me.tbp0.Controls.Add(Me.cbo4)
        Me.tbp0.Controls.Add(Me.lbl5)
        Me.tbp0.Controls.Add(Me.lbl4)
        Me.tbp0.Controls.Add(Me.cbo3)
        Me.tbp0.Controls.Add(Me.lbl2)
        Me.tbp0.Controls.Add(Me.txt13)
        Me.tbp0.Controls.Add(Me.lbl3)
        Me.tbp0.Controls.Add(Me.txt12)
        Me.tbp0.Controls.Add(Me.lbl0)
        Me.tbp0.Controls.Add(Me.txt11)
        Me.tbp0.Controls.Add(Me.lbl1)
        Me.tbp0.Controls.Add(Me.txt10)
        Me.tbp0.Controls.Add(Me.lblFormNum0)
        Me.tbp0.Location = New System.Drawing.Point(4, 26)
        Me.tbp0.Name = "tbp0"
        Me.tbp0.Padding = New System.Windows.Forms.Padding(3)
        Me.tbp0.Size = New System.Drawing.Size(380, 298)
        Me.tbp0.TabIndex = 0
        Me.tbp0.Text = "Voucher I"
        Me.tbp0.UseVisualStyleBackColor = True
        '
        'txt23
        '
        Me.txt23.Location = New System.Drawing.Point(255, 233)
        Me.txt23.Name = "txt23"
        Me.txt23.Size = New System.Drawing.Size(113, 20)
        Me.txt23.TabIndex = 532
        Me.txt23.Tag = "582"
        Me.txt23.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(228, 210)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 13)
        Me.Label3.TabIndex = 533
        Me.Label3.Text = "to:"
        '
        'txt22
        '
        Me.txt22.Location = New System.Drawing.Point(110, 233)
        Me.txt22.Name = "txt22"
        Me.txt22.Size = New System.Drawing.Size(113, 20)
        Me.txt22.TabIndex = 531
        Me.txt22.Tag = "582"
        Me.txt22.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 209)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 13)
        Me.Label2.TabIndex = 530
        Me.Label2.Text = "Voucher Group:"
        '
        'txt18
        '
        Me.txt18.Location = New System.Drawing.Point(110, 43)
        Me.txt18.Name = "txt18"
        Me.txt18.Size = New System.Drawing.Size(112, 20)
        Me.txt18.TabIndex = 12
        Me.txt18.Tag = "61"
        '
        'txt9
        '
        Me.txt9.Location = New System.Drawing.Point(255, 20)
        Me.txt9.MaxLength = 10
        Me.txt9.Name = "txt9"
        Me.txt9.Size = New System.Drawing.Size(113, 20)
        Me.txt9.TabIndex = 526
        Me.txt9.Tag = "582"
        '
        'lbl21
        '
        Me.lbl21.AutoSize = True
        Me.lbl21.Location = New System.Drawing.Point(228, 24)
        Me.lbl21.Name = "lbl21"
        Me.lbl21.Size = New System.Drawing.Size(19, 13)
        Me.lbl21.TabIndex = 527
        Me.lbl21.Text = "to:"
        '
        'txt8
        '
        Me.txt8.Location = New System.Drawing.Point(110, 20)
        Me.txt8.MaxLength = 10
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(113, 20)
        Me.txt8.TabIndex = 525
        Me.txt8.Tag = "582"
        '
        'lbl20
        '
        Me.lbl20.AutoSize = True
        Me.lbl20.Location = New System.Drawing.Point(10, 24)
        Me.lbl20.Name = "lbl20"
        Me.lbl20.Size = New System.Drawing.Size(70, 13)
        Me.lbl20.TabIndex = 528
        Me.lbl20.Text = "Voucher No.:"
        '
        'opt2
        '
        Me.opt2.AutoSize = True
        Me.opt2.Checked = True
        Me.opt2.Location = New System.Drawing.Point(12, 236)
        Me.opt2.Name = "opt2"
        Me.opt2.Size = New System.Drawing.Size(47, 17)
        Me.opt2.TabIndex = 19
        Me.opt2.TabStop = True
        Me.opt2.Text = "Both"
        Me.opt2.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(12, 270)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(136, 17)
        Me.opt1.TabIndex = 18
        Me.opt1.Text = "Only Not Imported Data"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Location = New System.Drawing.Point(12, 253)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(116, 17)
        Me.opt0.TabIndex = 17
        Me.opt0.Text = "Only Imported Data"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'grp0
        '
        Me.grp0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp0.Controls.Add(Me.chk3)
        Me.grp0.Controls.Add(Me.chk1)
        Me.grp0.Controls.Add(Me.chk2)
        Me.grp0.Controls.Add(Me.chk0)
        Me.grp0.Location = New System.Drawing.Point(22, 383)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(334, 68)
        Me.grp0.TabIndex = 16
        Me.grp0.TabStop = False
        Me.grp0.Text = " Origin"
        Me.grp0.Visible = False
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Checked = True
        Me.chk3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk3.Location = New System.Drawing.Point(193, 45)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(72, 17)
        Me.chk3.TabIndex = 3
        Me.chk3.Text = "&Unknown"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Checked = True
        Me.chk1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk1.Location = New System.Drawing.Point(193, 24)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(112, 17)
        Me.chk1.TabIndex = 2
        Me.chk1.Text = "Accounts &Payable"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Checked = True
        Me.chk2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk2.Location = New System.Drawing.Point(21, 45)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(128, 17)
        Me.chk2.TabIndex = 1
        Me.chk2.Text = "Accounts &Receivable"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Checked = True
        Me.chk0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk0.Location = New System.Drawing.Point(21, 24)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(99, 17)
        Me.chk0.TabIndex = 0
        Me.chk0.Text = "&General Ledger"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'lbl14
        '
        Me.lbl14.AutoSize = True
        Me.lbl14.Location = New System.Drawing.Point(19, 367)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.Size = New System.Drawing.Size(65, 13)
        Me.lbl14.TabIndex = 524
        Me.lbl14.Text = "Cost Object:"
        Me.lbl14.Visible = False
        '
        'txt21
        '
        Me.txt21.Location = New System.Drawing.Point(273, 363)
        Me.txt21.Name = "txt21"
        Me.txt21.Size = New System.Drawing.Size(83, 20)
        Me.txt21.TabIndex = 15
        Me.txt21.Tag = "61"
        Me.txt21.Visible = False
        '
        'lbl15
        '
        Me.lbl15.AutoSize = True
        Me.lbl15.Location = New System.Drawing.Point(244, 367)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.Size = New System.Drawing.Size(19, 13)
        Me.lbl15.TabIndex = 522
        Me.lbl15.Text = "to:"
        Me.lbl15.Visible = False
        '
        'txt20
        '
        Me.txt20.Location = New System.Drawing.Point(122, 363)
        Me.txt20.Name = "txt20"
        Me.txt20.Size = New System.Drawing.Size(83, 20)
        Me.txt20.TabIndex = 14
        Me.txt20.Tag = "61"
        Me.txt20.Visible = False
        '
        'lbl12
        '
        Me.lbl12.AutoSize = True
        Me.lbl12.Location = New System.Drawing.Point(10, 47)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(88, 13)
        Me.lbl12.TabIndex = 520
        Me.lbl12.Text = "Supplier Voucher"
        '
        'txt19
        '
        Me.txt19.Location = New System.Drawing.Point(255, 43)
        Me.txt19.Name = "txt19"
        Me.txt19.Size = New System.Drawing.Size(113, 20)
        Me.txt19.TabIndex = 13
        Me.txt19.Tag = "61"
        '
        'lbl13
        '
        Me.lbl13.AutoSize = True
        Me.lbl13.Location = New System.Drawing.Point(228, 47)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(19, 13)
        Me.lbl13.TabIndex = 518
        Me.lbl13.Text = "to:"
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(10, 185)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(70, 13)
        Me.lbl10.TabIndex = 516
        Me.lbl10.Text = "VAT Amount:"
        '
        'txt17
        '
        Me.txt17.Location = New System.Drawing.Point(255, 183)
        Me.txt17.Name = "txt17"
        Me.txt17.Size = New System.Drawing.Size(113, 20)
        Me.txt17.TabIndex = 11
        Me.txt17.Tag = "582"
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.Location = New System.Drawing.Point(228, 185)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(19, 13)
        Me.lbl11.TabIndex = 514
        Me.lbl11.Text = "to:"
        '
        'txt16
        '
        Me.txt16.Location = New System.Drawing.Point(110, 183)
        Me.txt16.Name = "txt16"
        Me.txt16.Size = New System.Drawing.Size(113, 20)
        Me.txt16.TabIndex = 10
        Me.txt16.Tag = "582"
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(10, 139)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(62, 13)
        Me.lbl6.TabIndex = 512
        Me.lbl6.Text = "FC Amount:"
        '
        'txt15
        '
        Me.txt15.Location = New System.Drawing.Point(255, 136)
        Me.txt15.Name = "txt15"
        Me.txt15.Size = New System.Drawing.Size(113, 20)
        Me.txt15.TabIndex = 7
        Me.txt15.Tag = "582"
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(228, 139)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(19, 13)
        Me.lbl7.TabIndex = 510
        Me.lbl7.Text = "to:"
        '
        'txt14
        '
        Me.txt14.Location = New System.Drawing.Point(110, 136)
        Me.txt14.Name = "txt14"
        Me.txt14.Size = New System.Drawing.Size(113, 20)
        Me.txt14.TabIndex = 6
        Me.txt14.Tag = "582"
        '
        'cbo6
        '
        Me.cbo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo6.DropDownWidth = 200
        Me.cbo6.FormattingEnabled = True
        Me.cbo6.Location = New System.Drawing.Point(255, 159)
        Me.cbo6.Name = "cbo6"
        Me.cbo6.Size = New System.Drawing.Size(113, 21)
        Me.cbo6.TabIndex = 9
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(228, 162)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(19, 13)
        Me.lbl9.TabIndex = 507
        Me.lbl9.Text = "to:"
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(10, 162)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(59, 13)
        Me.lbl8.TabIndex = 506
        Me.lbl8.Text = "VAT Code:"
        '
        'cbo5
        '
        Me.cbo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo5.DropDownWidth = 200
        Me.cbo5.FormattingEnabled = True
        Me.cbo5.Location = New System.Drawing.Point(110, 159)
        Me.cbo5.Name = "cbo5"
        Me.cbo5.Size = New System.Drawing.Size(113, 21)
        Me.cbo5.TabIndex = 8
        '
        'cbo4
        '
        Me.cbo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo4.FormattingEnabled = True
        Me.cbo4.Location = New System.Drawing.Point(255, 112)
        Me.cbo4.Name = "cbo4"
        Me.cbo4.Size = New System.Drawing.Size(113, 21)
        Me.cbo4.TabIndex = 5
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(228, 116)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(19, 13)
        Me.lbl5.TabIndex = 503
        Me.lbl5.Text = "to:"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(10, 116)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(51, 13)
        Me.lbl4.TabIndex = 502
        Me.lbl4.Text = "FC Code:"
        '
        'cbo3
        '
        Me.cbo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo3.FormattingEnabled = True
        Me.cbo3.Location = New System.Drawing.Point(110, 112)
        Me.cbo3.Name = "cbo3"
        Me.cbo3.Size = New System.Drawing.Size(113, 21)
        Me.cbo3.TabIndex = 4
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(10, 93)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(76, 13)
        Me.lbl2.TabIndex = 500
        Me.lbl2.Text = "Credit Amount:"
        '
        'txt13
        '
        Me.txt13.Location = New System.Drawing.Point(255, 89)
        Me.txt13.Name = "txt13"
        Me.txt13.Size = New System.Drawing.Size(113, 20)
        Me.txt13.TabIndex = 3
        Me.txt13.Tag = "582"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(228, 93)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(19, 13)
        Me.lbl3.TabIndex = 498
        Me.lbl3.Text = "to:"
        '
        'txt12
        '
        Me.txt12.Location = New System.Drawing.Point(110, 89)
        Me.txt12.Name = "txt12"
        Me.txt12.Size = New System.Drawing.Size(113, 20)
        Me.txt12.TabIndex = 2
        Me.txt12.Tag = "582"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(10, 70)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(74, 13)
        Me.lbl0.TabIndex = 496
        Me.lbl0.Text = "Debit Amount:"
        '
        'txt11
        '
        Me.txt11.Location = New System.Drawing.Point(255, 66)
        Me.txt11.Name = "txt11"
        Me.txt11.Size = New System.Drawing.Size(113, 20)
        Me.txt11.TabIndex = 1
        Me.txt11.Tag = "582"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(228, 70)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(19, 13)
        Me.lbl1.TabIndex = 494
        Me.lbl1.Text = "to:"
        '
        'txt10
        '
        Me.txt10.Location = New System.Drawing.Point(110, 66)
        Me.txt10.Name = "txt10"
        Me.txt10.Size = New System.Drawing.Size(113, 20)
        Me.txt10.TabIndex = 0
        Me.txt10.Tag = "582"
        '
        'lblFormNum0
        '
        Me.lblFormNum0.AutoSize = True
        Me.lblFormNum0.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum0.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum0.Location = New System.Drawing.Point(291, 3)
        Me.lblFormNum0.Name = "lblFormNum0"
        Me.lblFormNum0.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum0.TabIndex = 483
        Me.lblFormNum0.Text = "7.90.02.000"
        '
        'tbp1
        '
        Me.tbp1.Controls.Add(Me.lblFormNum2)
        Me.tbp1.Controls.Add(Me.lbl17)
        Me.tbp1.Controls.Add(Me.cbo0)
        Me.tbp1.Controls.Add(Me.lbl19)
        Me.tbp1.Controls.Add(Me.lbl18)
        Me.tbp1.Controls.Add(Me.cmd3)
        Me.tbp1.Controls.Add(Me.cmd2)
        Me.tbp1.Controls.Add(Me.lbl16)
        Me.tbp1.Controls.Add(Me.lst0)
        Me.tbp1.Controls.Add(Me.lst1)
        Me.tbp1.Location = New System.Drawing.Point(4, 26)
        Me.tbp1.Name = "tbp1"
        Me.tbp1.Size = New System.Drawing.Size(380, 298)
        Me.tbp1.TabIndex = 2
        Me.tbp1.Text = "Apply Filter"
        Me.tbp1.UseVisualStyleBackColor = True
        '
        'lblFormNum2
        '
        Me.lblFormNum2.AutoSize = True
        Me.lblFormNum2.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum2.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum2.Location = New System.Drawing.Point(291, 3)
        Me.lblFormNum2.Name = "lblFormNum2"
        Me.lblFormNum2.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum2.TabIndex = 494
        Me.lblFormNum2.Text = "7.90.02.001"
        '
        'lbl17
        '
        Me.lbl17.AutoSize = True
        Me.lbl17.Location = New System.Drawing.Point(217, 19)
        Me.lbl17.Name = "lbl17"
        Me.lbl17.Size = New System.Drawing.Size(83, 13)
        Me.lbl17.TabIndex = 474
        Me.lbl17.Text = "A&vailable Filters:"
        '
        'cbo0
        '
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(9, 241)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(170, 21)
        Me.cbo0.TabIndex = 473
        '
        'lbl19
        '
        Me.lbl19.AutoSize = True
        Me.lbl19.Location = New System.Drawing.Point(9, 224)
        Me.lbl19.Name = "lbl19"
        Me.lbl19.Size = New System.Drawing.Size(82, 13)
        Me.lbl19.TabIndex = 464
        Me.lbl19.Text = "Apply &Sortorder:"
        '
        'lbl18
        '
        Me.lbl18.AutoSize = True
        Me.lbl18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl18.Location = New System.Drawing.Point(9, 208)
        Me.lbl18.Name = "lbl18"
        Me.lbl18.Size = New System.Drawing.Size(93, 13)
        Me.lbl18.TabIndex = 463
        Me.lbl18.Text = "(No Sortoption)"
        Me.lbl18.Visible = False
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(160, 113)
        Me.cmd3.Margin = New System.Windows.Forms.Padding(0)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(42, 24)
        Me.cmd3.TabIndex = 462
        Me.cmd3.TabStop = False
        Me.cmd3.Text = ">>"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(160, 76)
        Me.cmd2.Margin = New System.Windows.Forms.Padding(0)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(42, 24)
        Me.cmd2.TabIndex = 461
        Me.cmd2.TabStop = False
        Me.cmd2.Text = "<<"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'lbl16
        '
        Me.lbl16.AutoSize = True
        Me.lbl16.Location = New System.Drawing.Point(6, 19)
        Me.lbl16.Name = "lbl16"
        Me.lbl16.Size = New System.Drawing.Size(66, 13)
        Me.lbl16.TabIndex = 460
        Me.lbl16.Text = "Apply &Filters:"
        '
        'lst0
        '
        Me.lst0.FormattingEnabled = True
        Me.lst0.Location = New System.Drawing.Point(9, 37)
        Me.lst0.Name = "lst0"
        Me.lst0.Size = New System.Drawing.Size(144, 160)
        Me.lst0.TabIndex = 22
        '
        'lst1
        '
        Me.lst1.FormattingEnabled = True
        Me.lst1.Location = New System.Drawing.Point(208, 37)
        Me.lst1.Name = "lst1"
        Me.lst1.Size = New System.Drawing.Size(167, 160)
        Me.lst1.TabIndex = 21
        '
        'MaskedTextBox1
        '
        Me.MaskedTextBox1.Location = New System.Drawing.Point(124, 31)
        Me.MaskedTextBox1.Mask = "00/00/0000"
        Me.MaskedTextBox1.Name = "MaskedTextBox1"
        Me.MaskedTextBox1.Size = New System.Drawing.Size(72, 20)
        Me.MaskedTextBox1.TabIndex = 447
        Me.MaskedTextBox1.ValidatingType = GetType(Date)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 446
        Me.Label1.Text = "Booking Date:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(196, 31)
        Me.Button1.Margin = New System.Windows.Forms.Padding(0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 20)
        Me.Button1.TabIndex = 448
        Me.Button1.TabStop = False
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(216, 342)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 3
        Me.cmd1.Text = "&Cancel"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(63, 342)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 2
        Me.cmd0.Text = "&Ok"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'lblSortOrder
        '
        Me.lblSortOrder.AutoSize = True
        Me.lblSortOrder.Location = New System.Drawing.Point(483, 256)
        Me.lblSortOrder.Name = "lblSortOrder"
        Me.lblSortOrder.Size = New System.Drawing.Size(0, 13)
        Me.lblSortOrder.TabIndex = 804
        Me.lblSortOrder.Visible = False
        '
        'cbo8
        '
        Me.cbo8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo8.FormattingEnabled = True
        Me.cbo8.Location = New System.Drawing.Point(255, 206)
        Me.cbo8.Name = "cbo8"
        Me.cbo8.Size = New System.Drawing.Size(113, 21)
        Me.cbo8.TabIndex = 535
        '
        'cbo7
        '
        Me.cbo7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo7.FormattingEnabled = True
        Me.cbo7.Location = New System.Drawing.Point(110, 206)
        Me.cbo7.Name = "cbo7"
        Me.cbo7.Size = New System.Drawing.Size(113, 21)
        Me.cbo7.TabIndex = 534
        '
        'frmApplyFilter
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.CancelButton = Me.cmd1
        Me.ClientSize = New System.Drawing.Size(396, 374)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblSortOrder)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.tabc0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmApplyFilter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Filter/Sort"
        Me.tabc0.ResumeLayout(False)
        Me.tbp0.ResumeLayout(False)
        Me.tbp0.PerformLayout()
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.tbp1.ResumeLayout(False)
        Me.tbp1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabc0 As System.Windows.Forms.TabControl
    Friend WithEvents tbp0 As System.Windows.Forms.TabPage
    Friend WithEvents tbp1 As System.Windows.Forms.TabPage
    Friend WithEvents MaskedTextBox1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents lblFormNum0 As System.Windows.Forms.Label
    Friend WithEvents lblFormNum2 As System.Windows.Forms.Label
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents txt21 As System.Windows.Forms.TextBox
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents txt20 As System.Windows.Forms.TextBox
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents txt19 As System.Windows.Forms.TextBox
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents txt18 As System.Windows.Forms.TextBox
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents txt17 As System.Windows.Forms.TextBox
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents txt16 As System.Windows.Forms.TextBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents txt15 As System.Windows.Forms.TextBox
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents txt14 As System.Windows.Forms.TextBox
    Friend WithEvents cbo6 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents cbo5 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo4 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents cbo3 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt13 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txt12 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt10 As System.Windows.Forms.TextBox
    Friend WithEvents lbl17 As System.Windows.Forms.Label
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl19 As System.Windows.Forms.Label
    Friend WithEvents lbl18 As System.Windows.Forms.Label
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents lbl16 As System.Windows.Forms.Label
    Friend WithEvents lst0 As System.Windows.Forms.ListBox
    Friend WithEvents lst1 As System.Windows.Forms.ListBox
    Friend WithEvents lblSortOrder As System.Windows.Forms.Label
    Friend WithEvents opt2 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents txt9 As System.Windows.Forms.TextBox
    Friend WithEvents lbl21 As System.Windows.Forms.Label
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents lbl20 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt23 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt22 As System.Windows.Forms.TextBox
    Friend WithEvents cbo8 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo7 As System.Windows.Forms.ComboBox
End Class
