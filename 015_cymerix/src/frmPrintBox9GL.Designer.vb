<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrintBox9GL
#Region "Windows Form Designer generated code "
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
	Friend WithEvents cmd2 As System.Windows.Forms.Button
	Friend WithEvents cmd0 As System.Windows.Forms.Button
	Friend WithEvents cmd3 As System.Windows.Forms.Button
	Friend WithEvents lblBlankMask As System.Windows.Forms.Label
	Friend WithEvents cmd5 As System.Windows.Forms.Button
	Friend WithEvents chk0 As System.Windows.Forms.CheckBox
	Friend WithEvents lblFormNum As System.Windows.Forms.Label
	Friend WithEvents chk2 As System.Windows.Forms.CheckBox
	Friend WithEvents chk3 As System.Windows.Forms.CheckBox
	Friend WithEvents chk1 As System.Windows.Forms.CheckBox
	Friend WithEvents grp0 As System.Windows.Forms.GroupBox
	Friend WithEvents cmd1 As System.Windows.Forms.Button
	Friend WithEvents cmd4 As System.Windows.Forms.Button
	Friend WithEvents mskBlank As System.Windows.Forms.MaskedTextBox
	Friend WithEvents lkp0 As System.Windows.Forms.Button
	Friend WithEvents lkp1 As System.Windows.Forms.Button
	Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
	Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
	Friend WithEvents lbl0 As System.Windows.Forms.Label
	Friend WithEvents lbl1 As System.Windows.Forms.Label
	Friend WithEvents lbl3 As System.Windows.Forms.Label
	Friend WithEvents lbl2 As System.Windows.Forms.Label
	Friend WithEvents txt2 As System.Windows.Forms.TextBox
	Friend WithEvents lbl4 As System.Windows.Forms.Label
	Friend WithEvents lbl5 As System.Windows.Forms.Label
	Friend WithEvents txt0 As System.Windows.Forms.TextBox
	Friend WithEvents txt1 As System.Windows.Forms.TextBox
	Friend WithEvents lblTemplate As System.Windows.Forms.Label
	Friend WithEvents lkp2 As System.Windows.Forms.Button
	Friend WithEvents lkp3 As System.Windows.Forms.Button
	Friend WithEvents opt0 As System.Windows.Forms.RadioButton
	Friend WithEvents opt1 As System.Windows.Forms.RadioButton
	Friend WithEvents opt2 As System.Windows.Forms.RadioButton
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintBox9GL))
		Me.cmd2 = New System.Windows.Forms.Button
		Me.cmd0 = New System.Windows.Forms.Button
		Me.cmd3 = New System.Windows.Forms.Button
		Me.lblBlankMask = New System.Windows.Forms.Label
		Me.cmd5 = New System.Windows.Forms.Button
		Me.chk0 = New System.Windows.Forms.CheckBox
		Me.lblFormNum = New System.Windows.Forms.Label
		Me.chk2 = New System.Windows.Forms.CheckBox
		Me.chk3 = New System.Windows.Forms.CheckBox
		Me.chk1 = New System.Windows.Forms.CheckBox
		Me.grp0 = New System.Windows.Forms.GroupBox
		Me.opt2 = New System.Windows.Forms.RadioButton
		Me.opt0 = New System.Windows.Forms.RadioButton
		Me.opt1 = New System.Windows.Forms.RadioButton
		Me.cmd1 = New System.Windows.Forms.Button
		Me.cmd4 = New System.Windows.Forms.Button
		Me.mskBlank = New System.Windows.Forms.MaskedTextBox
		Me.lkp0 = New System.Windows.Forms.Button
		Me.lkp1 = New System.Windows.Forms.Button
		Me.msk0 = New System.Windows.Forms.MaskedTextBox
		Me.msk1 = New System.Windows.Forms.MaskedTextBox
		Me.lbl0 = New System.Windows.Forms.Label
		Me.lbl1 = New System.Windows.Forms.Label
		Me.lbl3 = New System.Windows.Forms.Label
		Me.lbl2 = New System.Windows.Forms.Label
		Me.txt2 = New System.Windows.Forms.TextBox
		Me.lbl4 = New System.Windows.Forms.Label
		Me.lbl5 = New System.Windows.Forms.Label
		Me.txt0 = New System.Windows.Forms.TextBox
		Me.txt1 = New System.Windows.Forms.TextBox
		Me.lblTemplate = New System.Windows.Forms.Label
		Me.lkp2 = New System.Windows.Forms.Button
		Me.lkp3 = New System.Windows.Forms.Button
		Me.grp0.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmd2
		'
		Me.cmd2.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmd2.Image = CType(resources.GetObject("cmd2.Image"), System.Drawing.Image)
		Me.cmd2.Location = New System.Drawing.Point(372, 10)
		Me.cmd2.Name = "cmd2"
		Me.cmd2.Size = New System.Drawing.Size(115, 38)
		Me.cmd2.TabIndex = 4
		Me.cmd2.Text = "&Close"
		Me.cmd2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmd2.UseVisualStyleBackColor = True
		'
		'cmd0
		'
		Me.cmd0.Image = CType(resources.GetObject("cmd0.Image"), System.Drawing.Image)
		Me.cmd0.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmd0.Location = New System.Drawing.Point(372, 52)
		Me.cmd0.Name = "cmd0"
		Me.cmd0.Size = New System.Drawing.Size(115, 38)
		Me.cmd0.TabIndex = 5
		Me.cmd0.Text = "Pre&view"
		Me.cmd0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmd0.UseVisualStyleBackColor = True
		'
		'cmd3
		'
		Me.cmd3.Image = CType(resources.GetObject("cmd3.Image"), System.Drawing.Image)
		Me.cmd3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmd3.Location = New System.Drawing.Point(372, 220)
		Me.cmd3.Name = "cmd3"
		Me.cmd3.Size = New System.Drawing.Size(115, 38)
		Me.cmd3.TabIndex = 9
		Me.cmd3.Text = "&Setup"
		Me.cmd3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmd3.UseVisualStyleBackColor = True
		'
		'lblBlankMask
		'
		Me.lblBlankMask.ForeColor = System.Drawing.Color.Blue
		Me.lblBlankMask.Location = New System.Drawing.Point(598, 316)
		Me.lblBlankMask.Name = "lblBlankMask"
		Me.lblBlankMask.Size = New System.Drawing.Size(75, 21)
		Me.lblBlankMask.TabIndex = 993
		Me.lblBlankMask.Visible = False
		'
		'cmd5
		'
		Me.cmd5.Image = CType(resources.GetObject("cmd5.Image"), System.Drawing.Image)
		Me.cmd5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmd5.Location = New System.Drawing.Point(372, 178)
		Me.cmd5.Name = "cmd5"
		Me.cmd5.Size = New System.Drawing.Size(115, 38)
		Me.cmd5.TabIndex = 8
		Me.cmd5.Text = "P&DF"
		Me.cmd5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmd5.UseVisualStyleBackColor = True
		'
		'chk0
		'
		Me.chk0.AutoSize = True
		Me.chk0.Checked = True
		Me.chk0.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chk0.Location = New System.Drawing.Point(17, 23)
		Me.chk0.Name = "chk0"
		Me.chk0.Size = New System.Drawing.Size(126, 17)
		Me.chk0.TabIndex = 0
		Me.chk0.Text = "&Include Trial Booking"
		Me.chk0.UseVisualStyleBackColor = True
		'
		'lblFormNum
		'
		Me.lblFormNum.AutoSize = True
		Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
		Me.lblFormNum.Location = New System.Drawing.Point(404, -3)
		Me.lblFormNum.Name = "lblFormNum"
		Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
		Me.lblFormNum.TabIndex = 985
		Me.lblFormNum.Text = "7.30.03.000"
		'
		'chk2
		'
		Me.chk2.AutoSize = True
		Me.chk2.Location = New System.Drawing.Point(17, 126)
		Me.chk2.Name = "chk2"
		Me.chk2.Size = New System.Drawing.Size(159, 17)
		Me.chk2.TabIndex = 5
		Me.chk2.Text = "I&nclude Cost Sharing Details"
		Me.chk2.UseVisualStyleBackColor = True
		'
		'chk3
		'
		Me.chk3.AutoSize = True
		Me.chk3.Checked = True
		Me.chk3.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chk3.Location = New System.Drawing.Point(17, 147)
		Me.chk3.Name = "chk3"
		Me.chk3.Size = New System.Drawing.Size(180, 17)
		Me.chk3.TabIndex = 6
		Me.chk3.Text = "Include pre CC -> CC Calculation"
		Me.chk3.UseVisualStyleBackColor = True
		'
		'chk1
		'
		Me.chk1.AutoSize = True
		Me.chk1.Location = New System.Drawing.Point(17, 106)
		Me.chk1.Name = "chk1"
		Me.chk1.Size = New System.Drawing.Size(173, 17)
		Me.chk1.TabIndex = 4
		Me.chk1.Text = "I&nclude Account per Cost Type"
		Me.chk1.UseVisualStyleBackColor = True
		'
		'grp0
		'
		Me.grp0.Controls.Add(Me.opt2)
		Me.grp0.Controls.Add(Me.opt0)
		Me.grp0.Controls.Add(Me.opt1)
		Me.grp0.Controls.Add(Me.chk2)
		Me.grp0.Controls.Add(Me.chk3)
		Me.grp0.Controls.Add(Me.chk1)
		Me.grp0.Controls.Add(Me.chk0)
		Me.grp0.Location = New System.Drawing.Point(12, 12)
		Me.grp0.Name = "grp0"
		Me.grp0.Size = New System.Drawing.Size(342, 170)
		Me.grp0.TabIndex = 0
		Me.grp0.TabStop = False
		Me.grp0.Text = "Options"
		'
		'opt2
		'
		Me.opt2.AutoSize = True
		Me.opt2.Location = New System.Drawing.Point(17, 46)
		Me.opt2.Name = "opt2"
		Me.opt2.Size = New System.Drawing.Size(85, 17)
		Me.opt2.TabIndex = 1
		Me.opt2.Text = "CCCO Direct"
		Me.opt2.UseVisualStyleBackColor = True
		'
		'opt0
		'
		Me.opt0.AutoSize = True
		Me.opt0.Checked = True
		Me.opt0.Location = New System.Drawing.Point(17, 66)
		Me.opt0.Name = "opt0"
		Me.opt0.Size = New System.Drawing.Size(69, 17)
		Me.opt0.TabIndex = 2
		Me.opt0.TabStop = True
		Me.opt0.Text = "CC -> CO"
		Me.opt0.UseVisualStyleBackColor = True
		'
		'opt1
		'
		Me.opt1.AutoSize = True
		Me.opt1.Location = New System.Drawing.Point(17, 86)
		Me.opt1.Name = "opt1"
		Me.opt1.Size = New System.Drawing.Size(87, 17)
		Me.opt1.TabIndex = 3
		Me.opt1.Text = "Pre-CC -> CC"
		Me.opt1.UseVisualStyleBackColor = True
		'
		'cmd1
		'
		Me.cmd1.Image = CType(resources.GetObject("cmd1.Image"), System.Drawing.Image)
		Me.cmd1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmd1.Location = New System.Drawing.Point(372, 94)
		Me.cmd1.Name = "cmd1"
		Me.cmd1.Size = New System.Drawing.Size(115, 38)
		Me.cmd1.TabIndex = 6
		Me.cmd1.Text = "&Print"
		Me.cmd1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmd1.UseVisualStyleBackColor = True
		'
		'cmd4
		'
		Me.cmd4.Image = CType(resources.GetObject("cmd4.Image"), System.Drawing.Image)
		Me.cmd4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmd4.Location = New System.Drawing.Point(372, 136)
		Me.cmd4.Name = "cmd4"
		Me.cmd4.Size = New System.Drawing.Size(115, 38)
		Me.cmd4.TabIndex = 7
		Me.cmd4.Text = "&Excel"
		Me.cmd4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.cmd4.UseVisualStyleBackColor = True
		'
		'mskBlank
		'
		Me.mskBlank.Location = New System.Drawing.Point(499, 339)
		Me.mskBlank.Mask = "00/00/0000"
		Me.mskBlank.Name = "mskBlank"
		Me.mskBlank.Size = New System.Drawing.Size(82, 20)
		Me.mskBlank.TabIndex = 997
		Me.mskBlank.ValidatingType = GetType(Date)
		Me.mskBlank.Visible = False
		'
		'lkp0
		'
		Me.lkp0.Location = New System.Drawing.Point(155, 188)
		Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
		Me.lkp0.Name = "lkp0"
		Me.lkp0.Size = New System.Drawing.Size(24, 20)
		Me.lkp0.TabIndex = 982
		Me.lkp0.TabStop = False
		Me.lkp0.Text = "..."
		Me.lkp0.UseVisualStyleBackColor = True
		'
		'lkp1
		'
		Me.lkp1.Location = New System.Drawing.Point(317, 188)
		Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
		Me.lkp1.Name = "lkp1"
		Me.lkp1.Size = New System.Drawing.Size(24, 20)
		Me.lkp1.TabIndex = 983
		Me.lkp1.TabStop = False
		Me.lkp1.Text = "..."
		Me.lkp1.UseVisualStyleBackColor = True
		'
		'msk0
		'
		Me.msk0.Location = New System.Drawing.Point(83, 188)
		Me.msk0.Mask = "00/00/0000"
		Me.msk0.Name = "msk0"
		Me.msk0.Size = New System.Drawing.Size(72, 20)
		Me.msk0.TabIndex = 1
		Me.msk0.ValidatingType = GetType(Date)
		'
		'msk1
		'
		Me.msk1.Location = New System.Drawing.Point(245, 188)
		Me.msk1.Mask = "00/00/0000"
		Me.msk1.Name = "msk1"
		Me.msk1.Size = New System.Drawing.Size(72, 20)
		Me.msk1.TabIndex = 2
		Me.msk1.ValidatingType = GetType(Date)
		'
		'lbl0
		'
		Me.lbl0.AutoSize = True
		Me.lbl0.Location = New System.Drawing.Point(15, 192)
		Me.lbl0.Name = "lbl0"
		Me.lbl0.Size = New System.Drawing.Size(30, 13)
		Me.lbl0.TabIndex = 987
		Me.lbl0.Text = "Date"
		'
		'lbl1
		'
		Me.lbl1.AutoSize = True
		Me.lbl1.Location = New System.Drawing.Point(205, 192)
		Me.lbl1.Name = "lbl1"
		Me.lbl1.Size = New System.Drawing.Size(16, 13)
		Me.lbl1.TabIndex = 984
		Me.lbl1.Text = "to"
		'
		'lbl3
		'
		Me.lbl3.AutoSize = True
		Me.lbl3.Location = New System.Drawing.Point(205, 353)
		Me.lbl3.Name = "lbl3"
		Me.lbl3.Size = New System.Drawing.Size(16, 13)
		Me.lbl3.TabIndex = 986
		Me.lbl3.Text = "to"
		Me.lbl3.Visible = False
		'
		'lbl2
		'
		Me.lbl2.AutoSize = True
		Me.lbl2.Location = New System.Drawing.Point(15, 353)
		Me.lbl2.Name = "lbl2"
		Me.lbl2.Size = New System.Drawing.Size(47, 13)
		Me.lbl2.TabIndex = 988
		Me.lbl2.Text = "Account"
		Me.lbl2.Visible = False
		'
		'txt2
		'
		Me.txt2.Location = New System.Drawing.Point(18, 241)
		Me.txt2.MaxLength = 50
		Me.txt2.Name = "txt2"
		Me.txt2.Size = New System.Drawing.Size(336, 20)
		Me.txt2.TabIndex = 3
		'
		'lbl4
		'
		Me.lbl4.AutoSize = True
		Me.lbl4.Location = New System.Drawing.Point(15, 223)
		Me.lbl4.Name = "lbl4"
		Me.lbl4.Size = New System.Drawing.Size(79, 13)
		Me.lbl4.TabIndex = 989
		Me.lbl4.Text = "Additional Title:"
		'
		'lbl5
		'
		Me.lbl5.AutoSize = True
		Me.lbl5.Location = New System.Drawing.Point(16, 273)
		Me.lbl5.Name = "lbl5"
		Me.lbl5.Size = New System.Drawing.Size(54, 13)
		Me.lbl5.TabIndex = 990
		Me.lbl5.Text = "Template:"
		'
		'txt0
		'
		Me.txt0.Location = New System.Drawing.Point(83, 349)
		Me.txt0.MaxLength = 10
		Me.txt0.Name = "txt0"
		Me.txt0.Size = New System.Drawing.Size(72, 20)
		Me.txt0.TabIndex = 972
		Me.txt0.Visible = False
		'
		'txt1
		'
		Me.txt1.Location = New System.Drawing.Point(245, 349)
		Me.txt1.MaxLength = 10
		Me.txt1.Name = "txt1"
		Me.txt1.Size = New System.Drawing.Size(72, 20)
		Me.txt1.TabIndex = 973
		Me.txt1.Visible = False
		'
		'lblTemplate
		'
		Me.lblTemplate.ForeColor = System.Drawing.Color.Black
		Me.lblTemplate.Location = New System.Drawing.Point(9, 289)
		Me.lblTemplate.Name = "lblTemplate"
		Me.lblTemplate.Size = New System.Drawing.Size(483, 21)
		Me.lblTemplate.TabIndex = 994
		'
		'lkp2
		'
		Me.lkp2.Location = New System.Drawing.Point(155, 349)
		Me.lkp2.Margin = New System.Windows.Forms.Padding(0)
		Me.lkp2.Name = "lkp2"
		Me.lkp2.Size = New System.Drawing.Size(24, 20)
		Me.lkp2.TabIndex = 995
		Me.lkp2.TabStop = False
		Me.lkp2.Text = "..."
		Me.lkp2.UseVisualStyleBackColor = True
		Me.lkp2.Visible = False
		'
		'lkp3
		'
		Me.lkp3.Location = New System.Drawing.Point(317, 349)
		Me.lkp3.Margin = New System.Windows.Forms.Padding(0)
		Me.lkp3.Name = "lkp3"
		Me.lkp3.Size = New System.Drawing.Size(24, 20)
		Me.lkp3.TabIndex = 996
		Me.lkp3.TabStop = False
		Me.lkp3.Text = "..."
		Me.lkp3.UseVisualStyleBackColor = True
		Me.lkp3.Visible = False
		'
		'frmPrintBox9GL
		'
		Me.AcceptButton = Me.cmd0
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
		Me.CancelButton = Me.cmd2
		Me.ClientSize = New System.Drawing.Size(496, 319)
		Me.ControlBox = False
		Me.Controls.Add(Me.grp0)
		Me.Controls.Add(Me.mskBlank)
		Me.Controls.Add(Me.lkp3)
		Me.Controls.Add(Me.lkp2)
		Me.Controls.Add(Me.cmd4)
		Me.Controls.Add(Me.cmd1)
		Me.Controls.Add(Me.cmd2)
		Me.Controls.Add(Me.lblTemplate)
		Me.Controls.Add(Me.cmd0)
		Me.Controls.Add(Me.cmd3)
		Me.Controls.Add(Me.lblBlankMask)
		Me.Controls.Add(Me.txt1)
		Me.Controls.Add(Me.txt0)
		Me.Controls.Add(Me.lbl5)
		Me.Controls.Add(Me.cmd5)
		Me.Controls.Add(Me.lbl4)
		Me.Controls.Add(Me.txt2)
		Me.Controls.Add(Me.lbl2)
		Me.Controls.Add(Me.lbl3)
		Me.Controls.Add(Me.lbl1)
		Me.Controls.Add(Me.lbl0)
		Me.Controls.Add(Me.lblFormNum)
		Me.Controls.Add(Me.msk1)
		Me.Controls.Add(Me.msk0)
		Me.Controls.Add(Me.lkp1)
		Me.Controls.Add(Me.lkp0)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmPrintBox9GL"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Print Form"
		Me.grp0.ResumeLayout(False)
		Me.grp0.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
