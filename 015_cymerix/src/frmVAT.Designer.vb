<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVAT
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.lst = New System.Windows.Forms.ListBox
        Me.pnl = New System.Windows.Forms.Panel
        Me.txt9 = New System.Windows.Forms.TextBox
        Me.lbl12 = New System.Windows.Forms.Label
        Me.txt8 = New System.Windows.Forms.TextBox
        Me.lbl11 = New System.Windows.Forms.Label
        Me.lkp0 = New System.Windows.Forms.Button
        Me.lbl10 = New System.Windows.Forms.Label
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.opt0 = New System.Windows.Forms.RadioButton
        Me.opt1 = New System.Windows.Forms.RadioButton
        Me.grp1 = New System.Windows.Forms.GroupBox
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.txt7 = New System.Windows.Forms.TextBox
        Me.lbl6 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.cmd6 = New System.Windows.Forms.Button
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl9 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl8 = New System.Windows.Forms.Label
        Me.txt6 = New System.Windows.Forms.TextBox
        Me.lbl7 = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.cmd5 = New System.Windows.Forms.Button
        Me.lblCount = New System.Windows.Forms.Label
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd2 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd4 = New System.Windows.Forms.Button
        Me.cmd3 = New System.Windows.Forms.Button
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.lblOption = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblMode = New System.Windows.Forms.Label
        Me.lblBlankMask = New System.Windows.Forms.Label
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.pnl1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnl.SuspendLayout()
        Me.grp0.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.pnl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(42, 19)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(68, 17)
        Me.chk0.TabIndex = 0
        Me.chk0.Text = "I&nclusive"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'lst
        '
        Me.lst.FormattingEnabled = True
        Me.lst.Location = New System.Drawing.Point(13, 3)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(342, 173)
        Me.lst.TabIndex = 0
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.txt9)
        Me.pnl.Controls.Add(Me.lbl12)
        Me.pnl.Controls.Add(Me.txt8)
        Me.pnl.Controls.Add(Me.lbl11)
        Me.pnl.Controls.Add(Me.lkp0)
        Me.pnl.Controls.Add(Me.lbl10)
        Me.pnl.Controls.Add(Me.msk0)
        Me.pnl.Controls.Add(Me.grp0)
        Me.pnl.Controls.Add(Me.grp1)
        Me.pnl.Controls.Add(Me.txt5)
        Me.pnl.Controls.Add(Me.txt3)
        Me.pnl.Controls.Add(Me.txt7)
        Me.pnl.Controls.Add(Me.lbl6)
        Me.pnl.Controls.Add(Me.txt0)
        Me.pnl.Controls.Add(Me.cmd6)
        Me.pnl.Controls.Add(Me.lbl2)
        Me.pnl.Controls.Add(Me.lbl4)
        Me.pnl.Controls.Add(Me.lbl9)
        Me.pnl.Controls.Add(Me.txt2)
        Me.pnl.Controls.Add(Me.lbl3)
        Me.pnl.Controls.Add(Me.lbl8)
        Me.pnl.Controls.Add(Me.txt6)
        Me.pnl.Controls.Add(Me.lbl7)
        Me.pnl.Controls.Add(Me.txt1)
        Me.pnl.Controls.Add(Me.lbl1)
        Me.pnl.Controls.Add(Me.cmd5)
        Me.pnl.Location = New System.Drawing.Point(6, 209)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(472, 330)
        Me.pnl.TabIndex = 0
        '
        'txt9
        '
        Me.txt9.Location = New System.Drawing.Point(98, 167)
        Me.txt9.MaxLength = 30
        Me.txt9.Name = "txt9"
        Me.txt9.Size = New System.Drawing.Size(245, 20)
        Me.txt9.TabIndex = 7
        '
        'lbl12
        '
        Me.lbl12.AutoSize = True
        Me.lbl12.Location = New System.Drawing.Point(5, 171)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(72, 13)
        Me.lbl12.TabIndex = 915
        Me.lbl12.Text = "Description 3:"
        '
        'txt8
        '
        Me.txt8.Location = New System.Drawing.Point(98, 144)
        Me.txt8.MaxLength = 30
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(245, 20)
        Me.txt8.TabIndex = 6
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.Location = New System.Drawing.Point(5, 149)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(75, 13)
        Me.lbl11.TabIndex = 913
        Me.lbl11.Text = "Description 2 :"
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(200, 190)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 9
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.ForeColor = System.Drawing.Color.Blue
        Me.lbl10.Location = New System.Drawing.Point(229, 194)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(0, 13)
        Me.lbl10.TabIndex = 909
        Me.lbl10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(98, 75)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(72, 20)
        Me.msk0.TabIndex = 3
        Me.msk0.ValidatingType = GetType(Date)
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.opt0)
        Me.grp0.Controls.Add(Me.opt1)
        Me.grp0.Location = New System.Drawing.Point(18, 244)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(177, 70)
        Me.grp0.TabIndex = 11
        Me.grp0.TabStop = False
        Me.grp0.Text = "Type"
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Checked = True
        Me.opt0.Location = New System.Drawing.Point(23, 19)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(127, 17)
        Me.opt0.TabIndex = 0
        Me.opt0.TabStop = True
        Me.opt0.Text = "Accounts &Receivable"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(23, 40)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(111, 17)
        Me.opt1.TabIndex = 1
        Me.opt1.Text = "Accounts &Payable"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.chk3)
        Me.grp1.Controls.Add(Me.lbl5)
        Me.grp1.Controls.Add(Me.chk2)
        Me.grp1.Controls.Add(Me.chk0)
        Me.grp1.Controls.Add(Me.chk1)
        Me.grp1.Controls.Add(Me.txt4)
        Me.grp1.Location = New System.Drawing.Point(229, 210)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(199, 112)
        Me.grp1.TabIndex = 12
        Me.grp1.TabStop = False
        Me.grp1.Text = " Options "
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Enabled = False
        Me.chk3.Location = New System.Drawing.Point(62, 37)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(87, 17)
        Me.chk3.TabIndex = 1
        Me.chk3.Text = "&Urproduktion"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(46, 92)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(50, 13)
        Me.lbl5.TabIndex = 4
        Me.lbl5.Text = "Percen&t :"
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(42, 72)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(120, 17)
        Me.chk2.TabIndex = 3
        Me.chk2.Text = "&Deductions Allowed"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(42, 53)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(83, 17)
        Me.chk1.TabIndex = 2
        Me.chk1.Text = "In&vestments"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(125, 89)
        Me.txt4.MaxLength = 6
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(55, 20)
        Me.txt4.TabIndex = 5
        Me.txt4.Tag = "532"
        Me.txt4.Text = "100"
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(98, 213)
        Me.txt5.MaxLength = 3
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(53, 20)
        Me.txt5.TabIndex = 10
        Me.txt5.Tag = "61"
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(98, 190)
        Me.txt3.MaxLength = 10
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(102, 20)
        Me.txt3.TabIndex = 8
        Me.txt3.Tag = "61"
        '
        'txt7
        '
        Me.txt7.Location = New System.Drawing.Point(98, 121)
        Me.txt7.MaxLength = 30
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(245, 20)
        Me.txt7.TabIndex = 5
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(5, 217)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(90, 13)
        Me.lbl6.TabIndex = 897
        Me.lbl6.Text = "&Kennziffer MWSt:"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(98, 6)
        Me.txt0.MaxLength = 4
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(53, 20)
        Me.txt0.TabIndex = 0
        Me.txt0.Tag = "311"
        '
        'cmd6
        '
        Me.cmd6.Enabled = False
        Me.cmd6.Location = New System.Drawing.Point(355, 37)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(109, 25)
        Me.cmd6.TabIndex = 14
        Me.cmd6.Text = "S&ave"
        Me.cmd6.UseVisualStyleBackColor = True
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(5, 33)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(50, 13)
        Me.lbl2.TabIndex = 855
        Me.lbl2.Text = "P&ercent :"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(5, 194)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(67, 13)
        Me.lbl4.TabIndex = 871
        Me.lbl4.Text = "Acc&ount Nr.:"
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(5, 125)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(73, 13)
        Me.lbl9.TabIndex = 869
        Me.lbl9.Text = "Description B:"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(98, 98)
        Me.txt2.MaxLength = 30
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(245, 20)
        Me.txt2.TabIndex = 4
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(5, 102)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(66, 13)
        Me.lbl3.TabIndex = 865
        Me.lbl3.Text = "Descript&ion :"
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(5, 79)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(59, 13)
        Me.lbl8.TabIndex = 863
        Me.lbl8.Text = "&Valid Date:"
        '
        'txt6
        '
        Me.txt6.Location = New System.Drawing.Point(98, 52)
        Me.txt6.MaxLength = 5
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(53, 20)
        Me.txt6.TabIndex = 2
        Me.txt6.Tag = "522"
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(5, 56)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(56, 13)
        Me.lbl7.TabIndex = 857
        Me.lbl7.Text = "Percent &2:"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(98, 29)
        Me.txt1.MaxLength = 5
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(53, 20)
        Me.txt1.TabIndex = 1
        Me.txt1.Tag = "522"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(5, 10)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(62, 13)
        Me.lbl1.TabIndex = 853
        Me.lbl1.Text = "VAT C&ode :"
        '
        'cmd5
        '
        Me.cmd5.Location = New System.Drawing.Point(354, 8)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(109, 25)
        Me.cmd5.TabIndex = 13
        Me.cmd5.Text = "&Cancel"
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(80, 179)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(13, 13)
        Me.lblCount.TabIndex = 894
        Me.lblCount.Text = "0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmd1
        '
        Me.cmd1.Enabled = False
        Me.cmd1.Location = New System.Drawing.Point(360, 43)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(109, 25)
        Me.cmd1.TabIndex = 899
        Me.cmd1.Text = "&Select"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(360, 74)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(109, 25)
        Me.cmd2.TabIndex = 898
        Me.cmd2.Text = "&Add"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Location = New System.Drawing.Point(360, 12)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(109, 25)
        Me.cmd0.TabIndex = 897
        Me.cmd0.Text = "C&lose"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.Enabled = False
        Me.cmd4.Location = New System.Drawing.Point(360, 136)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(109, 25)
        Me.cmd4.TabIndex = 896
        Me.cmd4.Text = "&Delete"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Enabled = False
        Me.cmd3.Location = New System.Drawing.Point(360, 105)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(109, 25)
        Me.cmd3.TabIndex = 895
        Me.cmd3.Text = "&Edit"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(10, 179)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(41, 13)
        Me.lbl0.TabIndex = 893
        Me.lbl0.Text = "Count :"
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(394, 0)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 901
        Me.lblFormNum.Text = "7.80.10.000"
        '
        'lblOption
        '
        Me.lblOption.AutoSize = True
        Me.lblOption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOption.Location = New System.Drawing.Point(588, 417)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Size = New System.Drawing.Size(40, 15)
        Me.lblOption.TabIndex = 905
        Me.lblOption.Tag = "0"
        Me.lblOption.Text = "Option"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLocation.Location = New System.Drawing.Point(588, 388)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(50, 15)
        Me.lblLocation.TabIndex = 904
        Me.lblLocation.Text = "Location"
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMode.Location = New System.Drawing.Point(588, 364)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(36, 15)
        Me.lblMode.TabIndex = 903
        Me.lblMode.Tag = "0"
        Me.lblMode.Text = "Mode"
        '
        'lblBlankMask
        '
        Me.lblBlankMask.AutoSize = True
        Me.lblBlankMask.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBlankMask.Location = New System.Drawing.Point(568, 342)
        Me.lblBlankMask.Name = "lblBlankMask"
        Me.lblBlankMask.Size = New System.Drawing.Size(2, 15)
        Me.lblBlankMask.TabIndex = 902
        '
        'LineShape1
        '
        Me.LineShape1.BorderWidth = 3
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = -4
        Me.LineShape1.X2 = 478
        Me.LineShape1.Y1 = 205
        Me.LineShape1.Y2 = 206
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(476, 201)
        Me.ShapeContainer1.TabIndex = 908
        Me.ShapeContainer1.TabStop = False
        '
        'pnl1
        '
        Me.pnl1.Controls.Add(Me.cmd0)
        Me.pnl1.Controls.Add(Me.Label1)
        Me.pnl1.Controls.Add(Me.lst)
        Me.pnl1.Controls.Add(Me.cmd1)
        Me.pnl1.Controls.Add(Me.cmd2)
        Me.pnl1.Controls.Add(Me.lblCount)
        Me.pnl1.Controls.Add(Me.cmd3)
        Me.pnl1.Controls.Add(Me.lbl0)
        Me.pnl1.Controls.Add(Me.cmd4)
        Me.pnl1.Location = New System.Drawing.Point(2, 6)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(476, 197)
        Me.pnl1.TabIndex = 909
        Me.pnl1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(206, 147)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 13)
        Me.Label1.TabIndex = 909
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'frmVAT
        '
        Me.AcceptButton = Me.cmd6
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(476, 201)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.lblOption)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.lblBlankMask)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.pnl1)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVAT"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "VAT Table"
        Me.pnl.ResumeLayout(False)
        Me.pnl.PerformLayout()
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.pnl1.ResumeLayout(False)
        Me.pnl1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents lblOption As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents lblBlankMask As System.Windows.Forms.Label
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents pnl1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents txt9 As System.Windows.Forms.TextBox
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents lbl11 As System.Windows.Forms.Label
End Class
