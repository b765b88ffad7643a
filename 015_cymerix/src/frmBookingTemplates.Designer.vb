Partial Class frmBookingTemplates
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBookingTemplates))
        Me.lblCount = New System.Windows.Forms.Label()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.lst = New System.Windows.Forms.ListBox()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd4 = New System.Windows.Forms.Button()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.pnl = New System.Windows.Forms.Panel()
        Me.lkp1 = New System.Windows.Forms.Button()
        Me.lkp0 = New System.Windows.Forms.Button()
        Me.btn1 = New System.Windows.Forms.Button()
        Me.btn0 = New System.Windows.Forms.Button()
        Me.lblTNr = New System.Windows.Forms.Label()
        Me.chkSingleAllDel = New System.Windows.Forms.CheckBox()
        Me.ChkSingleBooking = New System.Windows.Forms.CheckBox()
        Me.ChkSingleOpen = New System.Windows.Forms.CheckBox()
        Me.lbl9 = New System.Windows.Forms.Label()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.cbo0 = New System.Windows.Forms.ComboBox()
        Me.cboVAT = New System.Windows.Forms.ComboBox()
        Me.txt13 = New System.Windows.Forms.TextBox()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.txt8 = New System.Windows.Forms.TextBox()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.txt7 = New System.Windows.Forms.TextBox()
        Me.txt4 = New System.Windows.Forms.TextBox()
        Me.txt5 = New System.Windows.Forms.TextBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.txt3 = New System.Windows.Forms.TextBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.txt12 = New System.Windows.Forms.TextBox()
        Me.txt10 = New System.Windows.Forms.TextBox()
        Me.txt11 = New System.Windows.Forms.TextBox()
        Me.txt9 = New System.Windows.Forms.TextBox()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.cmd6 = New System.Windows.Forms.Button()
        Me.cmd5 = New System.Windows.Forms.Button()
        Me.lblFormNum = New System.Windows.Forms.Label()
        Me.lblOption = New System.Windows.Forms.Label()
        Me.lblBlankMask = New System.Windows.Forms.Label()
        Me.lblMode = New System.Windows.Forms.Label()
        Me.lblVAT3 = New System.Windows.Forms.Label()
        Me.lblVAT2 = New System.Windows.Forms.Label()
        Me.lblVAT1 = New System.Windows.Forms.Label()
        Me.lblVAT0 = New System.Windows.Forms.Label()
        Me.chkVATCalc = New System.Windows.Forms.CheckBox()
        Me.lblAmounts = New System.Windows.Forms.Label()
        Me.msk0 = New System.Windows.Forms.MaskedTextBox()
        Me.chkEditSplit = New System.Windows.Forms.CheckBox()
        Me.ChkClearEntryForm = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(730, 206)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(13, 13)
        Me.lblCount.TabIndex = 835
        Me.lblCount.Text = "0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(660, 206)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(41, 13)
        Me.lbl0.TabIndex = 834
        Me.lbl0.Text = "Count :"
        '
        'lst
        '
        Me.lst.FormattingEnabled = True
        Me.lst.Location = New System.Drawing.Point(660, 28)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(399, 173)
        Me.lst.TabIndex = 0
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(1073, 94)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(109, 25)
        Me.cmd2.TabIndex = 3
        Me.cmd2.Text = "&Add"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Location = New System.Drawing.Point(1073, 32)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(109, 25)
        Me.cmd0.TabIndex = 1
        Me.cmd0.Text = "C&lose"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.Location = New System.Drawing.Point(1073, 156)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(109, 25)
        Me.cmd4.TabIndex = 5
        Me.cmd4.Text = "&Delete"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(1073, 125)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(109, 25)
        Me.cmd3.TabIndex = 4
        Me.cmd3.Text = "&Edit"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(1073, 63)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(109, 25)
        Me.cmd1.TabIndex = 2
        Me.cmd1.Text = "&Select"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'LineShape1
        '
        Me.LineShape1.BorderWidth = 3
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 613
        Me.LineShape1.X2 = 1141
        Me.LineShape1.Y1 = 250
        Me.LineShape1.Y2 = 250
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(498, 128)
        Me.ShapeContainer1.TabIndex = 848
        Me.ShapeContainer1.TabStop = False
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.lkp1)
        Me.pnl.Controls.Add(Me.lkp0)
        Me.pnl.Controls.Add(Me.btn1)
        Me.pnl.Controls.Add(Me.btn0)
        Me.pnl.Controls.Add(Me.lblTNr)
        Me.pnl.Controls.Add(Me.chkSingleAllDel)
        Me.pnl.Controls.Add(Me.ChkSingleBooking)
        Me.pnl.Controls.Add(Me.ChkSingleOpen)
        Me.pnl.Controls.Add(Me.lbl9)
        Me.pnl.Controls.Add(Me.lbl8)
        Me.pnl.Controls.Add(Me.cbo0)
        Me.pnl.Controls.Add(Me.cboVAT)
        Me.pnl.Controls.Add(Me.txt13)
        Me.pnl.Controls.Add(Me.lbl7)
        Me.pnl.Controls.Add(Me.txt8)
        Me.pnl.Controls.Add(Me.lbl6)
        Me.pnl.Controls.Add(Me.txt7)
        Me.pnl.Controls.Add(Me.txt4)
        Me.pnl.Controls.Add(Me.txt5)
        Me.pnl.Controls.Add(Me.lbl5)
        Me.pnl.Controls.Add(Me.txt3)
        Me.pnl.Controls.Add(Me.lbl4)
        Me.pnl.Controls.Add(Me.txt12)
        Me.pnl.Controls.Add(Me.txt10)
        Me.pnl.Controls.Add(Me.txt11)
        Me.pnl.Controls.Add(Me.txt9)
        Me.pnl.Controls.Add(Me.txt1)
        Me.pnl.Controls.Add(Me.lbl3)
        Me.pnl.Controls.Add(Me.txt0)
        Me.pnl.Controls.Add(Me.lbl2)
        Me.pnl.Controls.Add(Me.txt2)
        Me.pnl.Controls.Add(Me.lbl1)
        Me.pnl.Location = New System.Drawing.Point(7, 8)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(469, 111)
        Me.pnl.TabIndex = 6
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(189, 48)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 964
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        Me.lkp1.Visible = False
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(189, 27)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 963
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        Me.lkp0.Visible = False
        '
        'btn1
        '
        Me.btn1.Enabled = False
        Me.btn1.Image = CType(resources.GetObject("btn1.Image"), System.Drawing.Image)
        Me.btn1.Location = New System.Drawing.Point(74, 48)
        Me.btn1.Margin = New System.Windows.Forms.Padding(0)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(24, 20)
        Me.btn1.TabIndex = 957
        Me.btn1.TabStop = False
        Me.btn1.UseVisualStyleBackColor = True
        '
        'btn0
        '
        Me.btn0.Enabled = False
        Me.btn0.Image = CType(resources.GetObject("btn0.Image"), System.Drawing.Image)
        Me.btn0.Location = New System.Drawing.Point(74, 27)
        Me.btn0.Margin = New System.Windows.Forms.Padding(0)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(24, 20)
        Me.btn0.TabIndex = 956
        Me.btn0.TabStop = False
        Me.btn0.UseVisualStyleBackColor = True
        '
        'lblTNr
        '
        Me.lblTNr.AutoSize = True
        Me.lblTNr.Location = New System.Drawing.Point(449, 95)
        Me.lblTNr.Name = "lblTNr"
        Me.lblTNr.Size = New System.Drawing.Size(35, 13)
        Me.lblTNr.TabIndex = 955
        Me.lblTNr.Text = "lblTNr"
        Me.lblTNr.Visible = False
        '
        'chkSingleAllDel
        '
        Me.chkSingleAllDel.AutoSize = True
        Me.chkSingleAllDel.Location = New System.Drawing.Point(395, 68)
        Me.chkSingleAllDel.Name = "chkSingleAllDel"
        Me.chkSingleAllDel.Size = New System.Drawing.Size(100, 17)
        Me.chkSingleAllDel.TabIndex = 954
        Me.chkSingleAllDel.Text = "chkSingleAllDel"
        Me.chkSingleAllDel.UseVisualStyleBackColor = True
        Me.chkSingleAllDel.Visible = False
        '
        'ChkSingleBooking
        '
        Me.ChkSingleBooking.AutoSize = True
        Me.ChkSingleBooking.Location = New System.Drawing.Point(382, 77)
        Me.ChkSingleBooking.Name = "ChkSingleBooking"
        Me.ChkSingleBooking.Size = New System.Drawing.Size(113, 17)
        Me.ChkSingleBooking.TabIndex = 953
        Me.ChkSingleBooking.Text = "ChkSingleBooking"
        Me.ChkSingleBooking.UseVisualStyleBackColor = True
        Me.ChkSingleBooking.Visible = False
        '
        'ChkSingleOpen
        '
        Me.ChkSingleOpen.AutoSize = True
        Me.ChkSingleOpen.Location = New System.Drawing.Point(379, 68)
        Me.ChkSingleOpen.Name = "ChkSingleOpen"
        Me.ChkSingleOpen.Size = New System.Drawing.Size(100, 17)
        Me.ChkSingleOpen.TabIndex = 952
        Me.ChkSingleOpen.Text = "ChkSingleOpen"
        Me.ChkSingleOpen.UseVisualStyleBackColor = True
        Me.ChkSingleOpen.Visible = False
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(282, 13)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(22, 13)
        Me.lbl9.TabIndex = 877
        Me.lbl9.Text = "CO"
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(190, 12)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(21, 13)
        Me.lbl8.TabIndex = 876
        Me.lbl8.Text = "CC"
        '
        'cbo0
        '
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(190, 132)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(91, 21)
        Me.cbo0.TabIndex = 13
        '
        'cboVAT
        '
        Me.cboVAT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVAT.FormattingEnabled = True
        Me.cboVAT.Location = New System.Drawing.Point(374, 90)
        Me.cboVAT.Name = "cboVAT"
        Me.cboVAT.Size = New System.Drawing.Size(69, 21)
        Me.cboVAT.TabIndex = 10
        Me.cboVAT.Visible = False
        '
        'txt13
        '
        Me.txt13.Location = New System.Drawing.Point(98, 132)
        Me.txt13.MaxLength = 20
        Me.txt13.Name = "txt13"
        Me.txt13.Size = New System.Drawing.Size(91, 20)
        Me.txt13.TabIndex = 12
        Me.txt13.Tag = "4"
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(3, 136)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(90, 13)
        Me.lbl7.TabIndex = 871
        Me.lbl7.Text = "Foreign Currency:"
        '
        'txt8
        '
        Me.txt8.Location = New System.Drawing.Point(98, 111)
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(91, 20)
        Me.txt8.TabIndex = 11
        Me.txt8.Tag = "594"
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(3, 115)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(84, 13)
        Me.lbl6.TabIndex = 869
        Me.lbl6.Text = "Exchange Rate:"
        '
        'txt7
        '
        Me.txt7.Location = New System.Drawing.Point(282, 90)
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(91, 20)
        Me.txt7.TabIndex = 9
        Me.txt7.Tag = "4"
        Me.txt7.Visible = False
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(190, 90)
        Me.txt4.MaxLength = 4
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(91, 20)
        Me.txt4.TabIndex = 8
        Me.txt4.Visible = False
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(98, 90)
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(91, 20)
        Me.txt5.TabIndex = 7
        Me.txt5.Tag = "4"
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(3, 94)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(46, 13)
        Me.lbl5.TabIndex = 865
        Me.lbl5.Text = "Amount:"
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(98, 69)
        Me.txt3.MaxLength = 50
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(275, 20)
        Me.txt3.TabIndex = 6
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(3, 73)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(73, 13)
        Me.lbl4.TabIndex = 863
        Me.lbl4.Text = "Booking Text:"
        '
        'txt12
        '
        Me.txt12.Location = New System.Drawing.Point(282, 48)
        Me.txt12.MaxLength = 10
        Me.txt12.Name = "txt12"
        Me.txt12.Size = New System.Drawing.Size(91, 20)
        Me.txt12.TabIndex = 5
        Me.txt12.Tag = "311"
        '
        'txt10
        '
        Me.txt10.Location = New System.Drawing.Point(282, 27)
        Me.txt10.MaxLength = 10
        Me.txt10.Name = "txt10"
        Me.txt10.Size = New System.Drawing.Size(91, 20)
        Me.txt10.TabIndex = 2
        Me.txt10.Tag = "311"
        '
        'txt11
        '
        Me.txt11.Location = New System.Drawing.Point(190, 48)
        Me.txt11.MaxLength = 10
        Me.txt11.Name = "txt11"
        Me.txt11.Size = New System.Drawing.Size(91, 20)
        Me.txt11.TabIndex = 4
        Me.txt11.Tag = "311"
        '
        'txt9
        '
        Me.txt9.Location = New System.Drawing.Point(190, 27)
        Me.txt9.MaxLength = 10
        Me.txt9.Name = "txt9"
        Me.txt9.Size = New System.Drawing.Size(91, 20)
        Me.txt9.TabIndex = 1
        Me.txt9.Tag = "311"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(98, 48)
        Me.txt1.MaxLength = 10
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(91, 20)
        Me.txt1.TabIndex = 3
        Me.txt1.Tag = ""
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(3, 52)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(62, 13)
        Me.lbl3.TabIndex = 857
        Me.lbl3.Text = "Credit-Acct:"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(98, 27)
        Me.txt0.MaxLength = 10
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(91, 20)
        Me.txt0.TabIndex = 0
        Me.txt0.Tag = ""
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(3, 31)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(60, 13)
        Me.lbl2.TabIndex = 855
        Me.lbl2.Text = "Debit-Acct:"
        '
        'txt2
        '
        Me.txt2.Enabled = False
        Me.txt2.Location = New System.Drawing.Point(98, 6)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(55, 20)
        Me.txt2.TabIndex = 852
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(3, 10)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(21, 13)
        Me.lbl1.TabIndex = 853
        Me.lbl1.Text = "Nr:"
        '
        'cmd6
        '
        Me.cmd6.Location = New System.Drawing.Point(385, 48)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(109, 25)
        Me.cmd6.TabIndex = 14
        Me.cmd6.Text = "S&ave"
        Me.cmd6.UseVisualStyleBackColor = True
        '
        'cmd5
        '
        Me.cmd5.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd5.Location = New System.Drawing.Point(385, 17)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(109, 25)
        Me.cmd5.TabIndex = 15
        Me.cmd5.Text = "&Cancel"
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(418, 0)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 890
        Me.lblFormNum.Text = "7.82.01.000"
        '
        'lblOption
        '
        Me.lblOption.AutoSize = True
        Me.lblOption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOption.Location = New System.Drawing.Point(589, 140)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Size = New System.Drawing.Size(40, 15)
        Me.lblOption.TabIndex = 943
        Me.lblOption.Tag = "0"
        Me.lblOption.Text = "Option"
        '
        'lblBlankMask
        '
        Me.lblBlankMask.AutoSize = True
        Me.lblBlankMask.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBlankMask.Location = New System.Drawing.Point(589, 180)
        Me.lblBlankMask.Name = "lblBlankMask"
        Me.lblBlankMask.Size = New System.Drawing.Size(65, 15)
        Me.lblBlankMask.TabIndex = 942
        Me.lblBlankMask.Text = "Blank Mask"
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMode.Location = New System.Drawing.Point(589, 162)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(36, 15)
        Me.lblMode.TabIndex = 941
        Me.lblMode.Tag = "0"
        Me.lblMode.Text = "Mode"
        '
        'lblVAT3
        '
        Me.lblVAT3.AutoSize = True
        Me.lblVAT3.Location = New System.Drawing.Point(595, 104)
        Me.lblVAT3.Name = "lblVAT3"
        Me.lblVAT3.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT3.TabIndex = 948
        Me.lblVAT3.Text = "lblVAT3"
        Me.lblVAT3.Visible = False
        '
        'lblVAT2
        '
        Me.lblVAT2.AutoSize = True
        Me.lblVAT2.Location = New System.Drawing.Point(595, 81)
        Me.lblVAT2.Name = "lblVAT2"
        Me.lblVAT2.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT2.TabIndex = 947
        Me.lblVAT2.Text = "lblVAT2"
        Me.lblVAT2.Visible = False
        '
        'lblVAT1
        '
        Me.lblVAT1.AutoSize = True
        Me.lblVAT1.Location = New System.Drawing.Point(595, 61)
        Me.lblVAT1.Name = "lblVAT1"
        Me.lblVAT1.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT1.TabIndex = 946
        Me.lblVAT1.Text = "lblVAT1"
        Me.lblVAT1.Visible = False
        '
        'lblVAT0
        '
        Me.lblVAT0.AutoSize = True
        Me.lblVAT0.Location = New System.Drawing.Point(596, 28)
        Me.lblVAT0.Name = "lblVAT0"
        Me.lblVAT0.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT0.TabIndex = 945
        Me.lblVAT0.Text = "lblVAT0"
        Me.lblVAT0.Visible = False
        '
        'chkVATCalc
        '
        Me.chkVATCalc.AutoSize = True
        Me.chkVATCalc.Location = New System.Drawing.Point(568, 220)
        Me.chkVATCalc.Name = "chkVATCalc"
        Me.chkVATCalc.Size = New System.Drawing.Size(86, 17)
        Me.chkVATCalc.TabIndex = 949
        Me.chkVATCalc.Text = "chkVATCalc"
        Me.chkVATCalc.UseVisualStyleBackColor = True
        Me.chkVATCalc.Visible = False
        '
        'lblAmounts
        '
        Me.lblAmounts.Location = New System.Drawing.Point(571, 252)
        Me.lblAmounts.Name = "lblAmounts"
        Me.lblAmounts.Size = New System.Drawing.Size(58, 13)
        Me.lblAmounts.TabIndex = 950
        Me.lblAmounts.Text = "lblAmounts"
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(448, 245)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(72, 20)
        Me.msk0.TabIndex = 951
        Me.msk0.ValidatingType = GetType(Date)
        Me.msk0.Visible = False
        '
        'chkEditSplit
        '
        Me.chkEditSplit.AutoSize = True
        Me.chkEditSplit.Location = New System.Drawing.Point(403, 184)
        Me.chkEditSplit.Name = "chkEditSplit"
        Me.chkEditSplit.Size = New System.Drawing.Size(82, 17)
        Me.chkEditSplit.TabIndex = 956
        Me.chkEditSplit.Text = "chkEditSplit"
        Me.chkEditSplit.UseVisualStyleBackColor = True
        Me.chkEditSplit.Visible = False
        '
        'ChkClearEntryForm
        '
        Me.ChkClearEntryForm.AutoSize = True
        Me.ChkClearEntryForm.Location = New System.Drawing.Point(281, 184)
        Me.ChkClearEntryForm.Name = "ChkClearEntryForm"
        Me.ChkClearEntryForm.Size = New System.Drawing.Size(116, 17)
        Me.ChkClearEntryForm.TabIndex = 957
        Me.ChkClearEntryForm.Text = "ChkClearEntryForm"
        Me.ChkClearEntryForm.UseVisualStyleBackColor = True
        Me.ChkClearEntryForm.Visible = False
        '
        'frmBookingTemplates
        '
        Me.AcceptButton = Me.cmd6
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd5
        Me.ClientSize = New System.Drawing.Size(498, 128)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.cmd6)
        Me.Controls.Add(Me.ChkClearEntryForm)
        Me.Controls.Add(Me.chkEditSplit)
        Me.Controls.Add(Me.msk0)
        Me.Controls.Add(Me.lblAmounts)
        Me.Controls.Add(Me.chkVATCalc)
        Me.Controls.Add(Me.lblVAT3)
        Me.Controls.Add(Me.lblVAT2)
        Me.Controls.Add(Me.lblVAT1)
        Me.Controls.Add(Me.lblVAT0)
        Me.Controls.Add(Me.lblOption)
        Me.Controls.Add(Me.lblBlankMask)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBookingTemplates"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Booking Templates"
        Me.pnl.ResumeLayout(False)
        Me.pnl.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
