<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGLJournal
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents grp0 As System.Windows.Forms.GroupBox
	Friend WithEvents lbl2 As System.Windows.Forms.Label
	Friend WithEvents chk0 As System.Windows.Forms.CheckBox
	Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
	Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
	Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents lblTemplate As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
	Friend WithEvents lblBlankMask As System.Windows.Forms.Label
	Friend WithEvents cmd5 As System.Windows.Forms.Button
	Friend WithEvents cmd1 As System.Windows.Forms.Button
	Friend WithEvents mskBlank As System.Windows.Forms.MaskedTextBox
	Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGLJournal))
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.opt0 = New System.Windows.Forms.RadioButton
        Me.opt1 = New System.Windows.Forms.RadioButton
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl5 = New System.Windows.Forms.Label
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.msk1 = New System.Windows.Forms.MaskedTextBox
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.lkp0 = New System.Windows.Forms.Button
        Me.lkp1 = New System.Windows.Forms.Button
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.cmd3 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd4 = New System.Windows.Forms.Button
        Me.cmd2 = New System.Windows.Forms.Button
        Me.lblTemplate = New System.Windows.Forms.Label
        Me.lbl6 = New System.Windows.Forms.Label
        Me.lblBlankMask = New System.Windows.Forms.Label
        Me.cmd5 = New System.Windows.Forms.Button
        Me.mskBlank = New System.Windows.Forms.MaskedTextBox
        Me.cmd6 = New System.Windows.Forms.Button
        Me.grp0.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.opt0)
        Me.grp0.Controls.Add(Me.opt1)
        Me.grp0.Controls.Add(Me.lbl4)
        Me.grp0.Controls.Add(Me.lbl1)
        Me.grp0.Controls.Add(Me.lbl5)
        Me.grp0.Controls.Add(Me.chk1)
        Me.grp0.Controls.Add(Me.txt1)
        Me.grp0.Controls.Add(Me.lbl0)
        Me.grp0.Controls.Add(Me.txt0)
        Me.grp0.Controls.Add(Me.lbl3)
        Me.grp0.Controls.Add(Me.lbl2)
        Me.grp0.Controls.Add(Me.chk0)
        Me.grp0.Controls.Add(Me.msk1)
        Me.grp0.Controls.Add(Me.msk0)
        Me.grp0.Controls.Add(Me.lkp0)
        Me.grp0.Controls.Add(Me.lkp1)
        Me.grp0.Location = New System.Drawing.Point(6, 15)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(382, 179)
        Me.grp0.TabIndex = 0
        Me.grp0.TabStop = False
        Me.grp0.Text = "Options"
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Checked = True
        Me.opt0.Location = New System.Drawing.Point(22, 134)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(126, 17)
        Me.opt0.TabIndex = 834
        Me.opt0.TabStop = True
        Me.opt0.Text = "Sort by Booking &Date"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(22, 153)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(141, 17)
        Me.opt1.TabIndex = 835
        Me.opt1.Text = "&Sort by Voucher Number"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(103, 57)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(30, 13)
        Me.lbl4.TabIndex = 833
        Me.lbl4.Text = "From"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(103, 31)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(30, 13)
        Me.lbl1.TabIndex = 832
        Me.lbl1.Text = "From"
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(252, 57)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(20, 13)
        Me.lbl5.TabIndex = 831
        Me.lbl5.Text = "To"
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(22, 112)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(126, 17)
        Me.chk1.TabIndex = 5
        Me.chk1.Text = "Pr&int VAT Information"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(278, 53)
        Me.txt1.MaxLength = 10
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(72, 20)
        Me.txt1.TabIndex = 3
        Me.txt1.Tag = "5A0"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(22, 31)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(60, 13)
        Me.lbl0.TabIndex = 829
        Me.lbl0.Text = "&Entry Date:"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(139, 53)
        Me.txt0.MaxLength = 10
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(72, 20)
        Me.txt0.TabIndex = 2
        Me.txt0.Tag = "5A0"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(22, 57)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(47, 13)
        Me.lbl3.TabIndex = 825
        Me.lbl3.Text = "&Voucher"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(252, 31)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(20, 13)
        Me.lbl2.TabIndex = 827
        Me.lbl2.Text = "To"
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Checked = True
        Me.chk0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk0.Location = New System.Drawing.Point(22, 91)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(116, 17)
        Me.chk0.TabIndex = 4
        Me.chk0.Text = "Incl. &Trial Bookings"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'msk1
        '
        Me.msk1.Culture = New System.Globalization.CultureInfo("en-US")
        Me.msk1.Location = New System.Drawing.Point(278, 27)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(72, 20)
        Me.msk1.TabIndex = 1
        Me.msk1.ValidatingType = GetType(Date)
        '
        'msk0
        '
        Me.msk0.Culture = New System.Globalization.CultureInfo("en-US")
        Me.msk0.Location = New System.Drawing.Point(139, 27)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(72, 20)
        Me.msk0.TabIndex = 0
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(212, 27)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 445
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(352, 27)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 511
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(432, 0)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 836
        Me.lblFormNum.Text = "7.13.00.000"
        '
        'cmd3
        '
        Me.cmd3.Image = CType(resources.GetObject("cmd3.Image"), System.Drawing.Image)
        Me.cmd3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd3.Location = New System.Drawing.Point(396, 278)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(115, 38)
        Me.cmd3.TabIndex = 5
        Me.cmd3.Text = "&Filter..."
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Image = CType(resources.GetObject("cmd0.Image"), System.Drawing.Image)
        Me.cmd0.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd0.Location = New System.Drawing.Point(396, 63)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 38)
        Me.cmd0.TabIndex = 2
        Me.cmd0.Text = "Pre&view"
        Me.cmd0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Image = CType(resources.GetObject("cmd1.Image"), System.Drawing.Image)
        Me.cmd1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd1.Location = New System.Drawing.Point(396, 105)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 38)
        Me.cmd1.TabIndex = 3
        Me.cmd1.Text = "&Print"
        Me.cmd1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.Image = CType(resources.GetObject("cmd4.Image"), System.Drawing.Image)
        Me.cmd4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd4.Location = New System.Drawing.Point(396, 231)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(115, 38)
        Me.cmd4.TabIndex = 5
        Me.cmd4.Text = "&Setup"
        Me.cmd4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Image = CType(resources.GetObject("cmd2.Image"), System.Drawing.Image)
        Me.cmd2.Location = New System.Drawing.Point(396, 21)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(115, 38)
        Me.cmd2.TabIndex = 1
        Me.cmd2.Text = "&Close"
        Me.cmd2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'lblTemplate
        '
        Me.lblTemplate.ForeColor = System.Drawing.Color.Black
        Me.lblTemplate.Location = New System.Drawing.Point(12, 212)
        Me.lblTemplate.Name = "lblTemplate"
        Me.lblTemplate.Size = New System.Drawing.Size(370, 21)
        Me.lblTemplate.TabIndex = 895
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(12, 197)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(54, 13)
        Me.lbl6.TabIndex = 894
        Me.lbl6.Text = "Template:"
        '
        'lblBlankMask
        '
        Me.lblBlankMask.ForeColor = System.Drawing.Color.Blue
        Me.lblBlankMask.Location = New System.Drawing.Point(131, 244)
        Me.lblBlankMask.Name = "lblBlankMask"
        Me.lblBlankMask.Size = New System.Drawing.Size(75, 21)
        Me.lblBlankMask.TabIndex = 896
        Me.lblBlankMask.Visible = False
        '
        'cmd5
        '
        Me.cmd5.Image = CType(resources.GetObject("cmd5.Image"), System.Drawing.Image)
        Me.cmd5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd5.Location = New System.Drawing.Point(396, 147)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(115, 38)
        Me.cmd5.TabIndex = 4
        Me.cmd5.Text = "&Excel"
        Me.cmd5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'mskBlank
        '
        Me.mskBlank.Culture = New System.Globalization.CultureInfo("en-US")
        Me.mskBlank.Location = New System.Drawing.Point(21, 241)
        Me.mskBlank.Mask = "00/00/0000"
        Me.mskBlank.Name = "mskBlank"
        Me.mskBlank.Size = New System.Drawing.Size(82, 20)
        Me.mskBlank.TabIndex = 968
        Me.mskBlank.ValidatingType = GetType(Date)
        Me.mskBlank.Visible = False
        '
        'cmd6
        '
        Me.cmd6.Image = CType(resources.GetObject("cmd6.Image"), System.Drawing.Image)
        Me.cmd6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd6.Location = New System.Drawing.Point(396, 189)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(115, 38)
        Me.cmd6.TabIndex = 971
        Me.cmd6.Text = "P&DF"
        Me.cmd6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd6.UseVisualStyleBackColor = True
        '
        'frmGLJournal
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(518, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd6)
        Me.Controls.Add(Me.mskBlank)
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.lblBlankMask)
        Me.Controls.Add(Me.lblTemplate)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.grp0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGLJournal"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "G/L Journal"
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
