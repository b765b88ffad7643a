<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLData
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.pnl0 = New System.Windows.Forms.Panel()
        Me.lbl16 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.pnl1 = New System.Windows.Forms.Panel()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.lbl11 = New System.Windows.Forms.Label()
        Me.lbl10 = New System.Windows.Forms.Label()
        Me.lbl15 = New System.Windows.Forms.Label()
        Me.lbl14 = New System.Windows.Forms.Label()
        Me.lbl13 = New System.Windows.Forms.Label()
        Me.lbl17 = New System.Windows.Forms.Label()
        Me.lbl12 = New System.Windows.Forms.Label()
        Me.lbl9 = New System.Windows.Forms.Label()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.lblFormNum = New System.Windows.Forms.Label()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd6 = New System.Windows.Forms.Button()
        Me.cmd5 = New System.Windows.Forms.Button()
        Me.cmd4 = New System.Windows.Forms.Button()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblWorkIn = New System.Windows.Forms.Label()
        Me.lblPresent = New System.Windows.Forms.Label()
        Me.lblOpen = New System.Windows.Forms.Label()
        Me.chkOption = New System.Windows.Forms.CheckBox()
        Me.lblNr = New System.Windows.Forms.Label()
        Me.grp0.SuspendLayout()
        Me.pnl0.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.pnl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.pnl0)
        Me.grp0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grp0.Location = New System.Drawing.Point(8, 9)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(340, 136)
        Me.grp0.TabIndex = 532
        Me.grp0.TabStop = False
        Me.grp0.Text = "Current Accounting Year "
        '
        'pnl0
        '
        Me.pnl0.Controls.Add(Me.lbl16)
        Me.pnl0.Controls.Add(Me.Label19)
        Me.pnl0.Controls.Add(Me.Label17)
        Me.pnl0.Controls.Add(Me.Label15)
        Me.pnl0.Controls.Add(Me.Label14)
        Me.pnl0.Controls.Add(Me.Label13)
        Me.pnl0.Controls.Add(Me.Label18)
        Me.pnl0.Controls.Add(Me.Label16)
        Me.pnl0.Controls.Add(Me.lbl5)
        Me.pnl0.Controls.Add(Me.lbl4)
        Me.pnl0.Controls.Add(Me.lbl8)
        Me.pnl0.Controls.Add(Me.lbl7)
        Me.pnl0.Controls.Add(Me.lbl6)
        Me.pnl0.Controls.Add(Me.lbl3)
        Me.pnl0.Location = New System.Drawing.Point(8, 19)
        Me.pnl0.Name = "pnl0"
        Me.pnl0.Size = New System.Drawing.Size(326, 111)
        Me.pnl0.TabIndex = 956
        '
        'lbl16
        '
        Me.lbl16.AutoSize = True
        Me.lbl16.ForeColor = System.Drawing.Color.Red
        Me.lbl16.Location = New System.Drawing.Point(257, 13)
        Me.lbl16.Name = "lbl16"
        Me.lbl16.Size = New System.Drawing.Size(39, 13)
        Me.lbl16.TabIndex = 501
        Me.lbl16.Text = "Closed"
        Me.lbl16.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(171, 95)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(0, 13)
        Me.Label19.TabIndex = 500
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(171, 75)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(0, 13)
        Me.Label17.TabIndex = 499
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(171, 55)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(0, 13)
        Me.Label15.TabIndex = 498
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(101, 55)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(0, 13)
        Me.Label14.TabIndex = 497
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(101, 13)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(0, 13)
        Me.Label13.TabIndex = 496
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(101, 95)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(0, 13)
        Me.Label18.TabIndex = 495
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(101, 75)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(0, 13)
        Me.Label16.TabIndex = 494
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl5.Location = New System.Drawing.Point(171, 35)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(49, 13)
        Me.lbl5.TabIndex = 492
        Me.lbl5.Text = "Calendar"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl4.Location = New System.Drawing.Point(101, 35)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(40, 13)
        Me.lbl4.TabIndex = 493
        Me.lbl4.Text = "Period "
        '
        'lbl8
        '
        Me.lbl8.Location = New System.Drawing.Point(13, 95)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(79, 13)
        Me.lbl8.TabIndex = 490
        Me.lbl8.Text = "Locked until :"
        Me.lbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl7
        '
        Me.lbl7.Location = New System.Drawing.Point(13, 75)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(79, 13)
        Me.lbl7.TabIndex = 491
        Me.lbl7.Text = "End :"
        Me.lbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl6
        '
        Me.lbl6.Location = New System.Drawing.Point(13, 55)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(79, 13)
        Me.lbl6.TabIndex = 488
        Me.lbl6.Text = "Start :"
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl3
        '
        Me.lbl3.Location = New System.Drawing.Point(13, 13)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(79, 13)
        Me.lbl3.TabIndex = 489
        Me.lbl3.Text = "Year :"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.pnl1)
        Me.grp1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grp1.Location = New System.Drawing.Point(8, 163)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(340, 162)
        Me.grp1.TabIndex = 532
        Me.grp1.TabStop = False
        Me.grp1.Text = " Previous Accounting Year"
        '
        'pnl1
        '
        Me.pnl1.Controls.Add(Me.Label117)
        Me.pnl1.Controls.Add(Me.Label116)
        Me.pnl1.Controls.Add(Me.Label114)
        Me.pnl1.Controls.Add(Me.Label112)
        Me.pnl1.Controls.Add(Me.Label111)
        Me.pnl1.Controls.Add(Me.Label110)
        Me.pnl1.Controls.Add(Me.Label115)
        Me.pnl1.Controls.Add(Me.Label113)
        Me.pnl1.Controls.Add(Me.lbl11)
        Me.pnl1.Controls.Add(Me.lbl10)
        Me.pnl1.Controls.Add(Me.lbl15)
        Me.pnl1.Controls.Add(Me.lbl14)
        Me.pnl1.Controls.Add(Me.lbl13)
        Me.pnl1.Controls.Add(Me.lbl17)
        Me.pnl1.Controls.Add(Me.lbl12)
        Me.pnl1.Controls.Add(Me.lbl9)
        Me.pnl1.Location = New System.Drawing.Point(7, 17)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(327, 139)
        Me.pnl1.TabIndex = 958
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(103, 120)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(0, 13)
        Me.Label117.TabIndex = 510
        Me.Label117.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(173, 99)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(0, 13)
        Me.Label116.TabIndex = 509
        Me.Label116.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(173, 78)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(0, 13)
        Me.Label114.TabIndex = 508
        Me.Label114.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(173, 57)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(0, 13)
        Me.Label112.TabIndex = 507
        Me.Label112.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(103, 57)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(0, 13)
        Me.Label111.TabIndex = 506
        Me.Label111.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(103, 15)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(0, 13)
        Me.Label110.TabIndex = 505
        Me.Label110.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(103, 99)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(0, 13)
        Me.Label115.TabIndex = 504
        Me.Label115.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(103, 78)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(0, 13)
        Me.Label113.TabIndex = 503
        Me.Label113.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl11.Location = New System.Drawing.Point(173, 40)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(49, 13)
        Me.lbl11.TabIndex = 501
        Me.lbl11.Text = "Calendar"
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl10.Location = New System.Drawing.Point(103, 40)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(40, 13)
        Me.lbl10.TabIndex = 502
        Me.lbl10.Text = "Period "
        '
        'lbl15
        '
        Me.lbl15.Location = New System.Drawing.Point(13, 120)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.Size = New System.Drawing.Size(86, 13)
        Me.lbl15.TabIndex = 499
        Me.lbl15.Text = "Previous Year :"
        Me.lbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl14
        '
        Me.lbl14.Location = New System.Drawing.Point(13, 99)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.Size = New System.Drawing.Size(79, 13)
        Me.lbl14.TabIndex = 500
        Me.lbl14.Text = "Locked until :"
        Me.lbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl13
        '
        Me.lbl13.Location = New System.Drawing.Point(13, 78)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(79, 13)
        Me.lbl13.TabIndex = 498
        Me.lbl13.Text = "End :"
        Me.lbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl17
        '
        Me.lbl17.AutoSize = True
        Me.lbl17.ForeColor = System.Drawing.Color.Red
        Me.lbl17.Location = New System.Drawing.Point(257, 15)
        Me.lbl17.Name = "lbl17"
        Me.lbl17.Size = New System.Drawing.Size(39, 13)
        Me.lbl17.TabIndex = 497
        Me.lbl17.Text = "Closed"
        Me.lbl17.Visible = False
        '
        'lbl12
        '
        Me.lbl12.Location = New System.Drawing.Point(13, 57)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(79, 13)
        Me.lbl12.TabIndex = 495
        Me.lbl12.Text = "Start :"
        Me.lbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl9
        '
        Me.lbl9.Location = New System.Drawing.Point(13, 15)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(79, 13)
        Me.lbl9.TabIndex = 496
        Me.lbl9.Text = "Year :"
        Me.lbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(363, 139)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(141, 25)
        Me.cmd3.TabIndex = 938
        Me.cmd3.Text = "&Move Lock"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(363, 99)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(141, 25)
        Me.cmd2.TabIndex = 937
        Me.cmd2.Text = "&Close Year"
        Me.cmd2.UseVisualStyleBackColor = True
        Me.cmd2.Visible = False
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(430, 1)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 936
        Me.lblFormNum.Text = "7.10.00.000"
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(362, 59)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(141, 25)
        Me.cmd1.TabIndex = 935
        Me.cmd1.Text = "&Open New Year"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Location = New System.Drawing.Point(362, 19)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(141, 25)
        Me.cmd0.TabIndex = 934
        Me.cmd0.Text = "C&lose"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd6
        '
        Me.cmd6.Location = New System.Drawing.Point(362, 259)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(141, 25)
        Me.cmd6.TabIndex = 941
        Me.cmd6.Text = "&Delete Current Year"
        Me.cmd6.UseVisualStyleBackColor = True
        Me.cmd6.Visible = False
        '
        'cmd5
        '
        Me.cmd5.Location = New System.Drawing.Point(362, 219)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(141, 25)
        Me.cmd5.TabIndex = 940
        Me.cmd5.Text = "&Beginning Balances"
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.Location = New System.Drawing.Point(361, 179)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(141, 25)
        Me.cmd4.TabIndex = 939
        Me.cmd4.Text = "&Working Year"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(387, 287)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(90, 13)
        Me.lbl0.TabIndex = 943
        Me.lbl0.Text = "BIR Registration :"
        Me.lbl0.Visible = False
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(387, 308)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(93, 13)
        Me.lbl1.TabIndex = 942
        Me.lbl1.Text = "VAT Registration :"
        Me.lbl1.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(495, 287)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 13)
        Me.Label10.TabIndex = 945
        Me.Label10.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(495, 308)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(0, 13)
        Me.Label11.TabIndex = 944
        Me.Label11.Visible = False
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(387, 329)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(72, 13)
        Me.lbl2.TabIndex = 947
        Me.lbl2.Text = "VAT Refund :"
        Me.lbl2.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(495, 329)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(0, 13)
        Me.Label12.TabIndex = 946
        Me.Label12.Visible = False
        '
        'lblWorkIn
        '
        Me.lblWorkIn.AutoSize = True
        Me.lblWorkIn.Location = New System.Drawing.Point(641, 293)
        Me.lblWorkIn.Name = "lblWorkIn"
        Me.lblWorkIn.Size = New System.Drawing.Size(44, 13)
        Me.lblWorkIn.TabIndex = 948
        Me.lblWorkIn.Text = "Work in"
        '
        'lblPresent
        '
        Me.lblPresent.AutoSize = True
        Me.lblPresent.Location = New System.Drawing.Point(641, 314)
        Me.lblPresent.Name = "lblPresent"
        Me.lblPresent.Size = New System.Drawing.Size(43, 13)
        Me.lblPresent.TabIndex = 949
        Me.lblPresent.Text = "Present"
        '
        'lblOpen
        '
        Me.lblOpen.AutoSize = True
        Me.lblOpen.Location = New System.Drawing.Point(641, 335)
        Me.lblOpen.Name = "lblOpen"
        Me.lblOpen.Size = New System.Drawing.Size(33, 13)
        Me.lblOpen.TabIndex = 950
        Me.lblOpen.Text = "Open"
        '
        'chkOption
        '
        Me.chkOption.AutoSize = True
        Me.chkOption.Location = New System.Drawing.Point(691, 292)
        Me.chkOption.Name = "chkOption"
        Me.chkOption.Size = New System.Drawing.Size(57, 17)
        Me.chkOption.TabIndex = 951
        Me.chkOption.Text = "Option"
        Me.chkOption.UseVisualStyleBackColor = True
        '
        'lblNr
        '
        Me.lblNr.AutoSize = True
        Me.lblNr.Location = New System.Drawing.Point(700, 323)
        Me.lblNr.Name = "lblNr"
        Me.lblNr.Size = New System.Drawing.Size(18, 13)
        Me.lblNr.TabIndex = 952
        Me.lblNr.Text = "Nr"
        '
        'frmGLData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 334)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblNr)
        Me.Controls.Add(Me.chkOption)
        Me.Controls.Add(Me.lblOpen)
        Me.Controls.Add(Me.lblPresent)
        Me.Controls.Add(Me.lblWorkIn)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.cmd6)
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.grp0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLData"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "G/L Data"
        Me.grp0.ResumeLayout(False)
        Me.pnl0.ResumeLayout(False)
        Me.pnl0.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.pnl1.ResumeLayout(False)
        Me.pnl1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblWorkIn As System.Windows.Forms.Label
    Friend WithEvents lblPresent As System.Windows.Forms.Label
    Friend WithEvents lblOpen As System.Windows.Forms.Label
    Friend WithEvents chkOption As System.Windows.Forms.CheckBox
    Friend WithEvents lblNr As System.Windows.Forms.Label
    Friend WithEvents pnl0 As System.Windows.Forms.Panel
    Friend WithEvents lbl16 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents pnl1 As System.Windows.Forms.Panel
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents lbl17 As System.Windows.Forms.Label
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents lbl9 As System.Windows.Forms.Label
End Class
