<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStandardText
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
	Friend WithEvents lst As System.Windows.Forms.ListBox
	Friend WithEvents pnl As System.Windows.Forms.Panel
	Friend WithEvents cmd6 As System.Windows.Forms.Button
	Friend WithEvents cmd5 As System.Windows.Forms.Button
	Friend WithEvents txt0 As System.Windows.Forms.TextBox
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.lst = New System.Windows.Forms.ListBox
		Me.pnl = New System.Windows.Forms.Panel
		Me.cmd6 = New System.Windows.Forms.Button
		Me.cmd5 = New System.Windows.Forms.Button
		Me.txt0 = New System.Windows.Forms.TextBox
		Me.lbl1 = New System.Windows.Forms.Label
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
		Me.pnl.SuspendLayout()
		Me.SuspendLayout()
		'
		'lst
		'
		Me.lst.FormattingEnabled = True
		Me.lst.Location = New System.Drawing.Point(572, 3)
		Me.lst.Name = "lst"
		Me.lst.Size = New System.Drawing.Size(399, 173)
		Me.lst.TabIndex = 892
		'
		'pnl
		'
		Me.pnl.Controls.Add(Me.cmd6)
		Me.pnl.Controls.Add(Me.cmd5)
		Me.pnl.Controls.Add(Me.txt0)
		Me.pnl.Controls.Add(Me.lbl1)
		Me.pnl.Location = New System.Drawing.Point(8, 12)
		Me.pnl.Name = "pnl"
		Me.pnl.Size = New System.Drawing.Size(409, 73)
		Me.pnl.TabIndex = 900
		'
		'cmd6
		'
		Me.cmd6.Location = New System.Drawing.Point(293, 37)
		Me.cmd6.Name = "cmd6"
		Me.cmd6.Size = New System.Drawing.Size(109, 25)
		Me.cmd6.TabIndex = 875
		Me.cmd6.Text = "S&ave"
		Me.cmd6.UseVisualStyleBackColor = True
		'
		'cmd5
		'
		Me.cmd5.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmd5.Location = New System.Drawing.Point(293, 6)
		Me.cmd5.Name = "cmd5"
		Me.cmd5.Size = New System.Drawing.Size(109, 25)
		Me.cmd5.TabIndex = 874
		Me.cmd5.Text = "&Cancel"
		Me.cmd5.UseVisualStyleBackColor = True
		'
		'txt0
		'
		Me.txt0.Location = New System.Drawing.Point(8, 33)
		Me.txt0.MaxLength = 30
		Me.txt0.Name = "txt0"
		Me.txt0.Size = New System.Drawing.Size(274, 20)
		Me.txt0.TabIndex = 862
		'
		'lbl1
		'
		Me.lbl1.AutoSize = True
		Me.lbl1.Location = New System.Drawing.Point(5, 11)
		Me.lbl1.Name = "lbl1"
		Me.lbl1.Size = New System.Drawing.Size(66, 13)
		Me.lbl1.TabIndex = 863
		Me.lbl1.Text = "Descript&ion :"
		'
		'lblCount
		'
		Me.lblCount.AutoSize = True
		Me.lblCount.Location = New System.Drawing.Point(642, 181)
		Me.lblCount.Name = "lblCount"
		Me.lblCount.Size = New System.Drawing.Size(13, 13)
		Me.lblCount.TabIndex = 894
		Me.lblCount.Text = "0"
		Me.lblCount.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'cmd1
		'
		Me.cmd1.Location = New System.Drawing.Point(985, 42)
		Me.cmd1.Name = "cmd1"
		Me.cmd1.Size = New System.Drawing.Size(109, 25)
		Me.cmd1.TabIndex = 899
		Me.cmd1.Text = "&Select"
		Me.cmd1.UseVisualStyleBackColor = True
		'
		'cmd2
		'
		Me.cmd2.Location = New System.Drawing.Point(985, 73)
		Me.cmd2.Name = "cmd2"
		Me.cmd2.Size = New System.Drawing.Size(109, 25)
		Me.cmd2.TabIndex = 898
		Me.cmd2.Text = "&Add"
		Me.cmd2.UseVisualStyleBackColor = True
		'
		'cmd0
		'
		Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmd0.Location = New System.Drawing.Point(985, 11)
		Me.cmd0.Name = "cmd0"
		Me.cmd0.Size = New System.Drawing.Size(109, 25)
		Me.cmd0.TabIndex = 897
		Me.cmd0.Text = "C&lose"
		Me.cmd0.UseVisualStyleBackColor = True
		'
		'cmd4
		'
		Me.cmd4.Location = New System.Drawing.Point(985, 135)
		Me.cmd4.Name = "cmd4"
		Me.cmd4.Size = New System.Drawing.Size(109, 25)
		Me.cmd4.TabIndex = 896
		Me.cmd4.Text = "&Delete"
		Me.cmd4.UseVisualStyleBackColor = True
		'
		'cmd3
		'
		Me.cmd3.Location = New System.Drawing.Point(985, 104)
		Me.cmd3.Name = "cmd3"
		Me.cmd3.Size = New System.Drawing.Size(109, 25)
		Me.cmd3.TabIndex = 895
		Me.cmd3.Text = "&Edit"
		Me.cmd3.UseVisualStyleBackColor = True
		'
		'lbl0
		'
		Me.lbl0.AutoSize = True
		Me.lbl0.Location = New System.Drawing.Point(572, 181)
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
		Me.lblFormNum.Location = New System.Drawing.Point(335, 1)
		Me.lblFormNum.Name = "lblFormNum"
		Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
		Me.lblFormNum.TabIndex = 901
		Me.lblFormNum.Text = "7.80.11.000"
		'
		'lblOption
		'
		Me.lblOption.AutoSize = True
		Me.lblOption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblOption.Location = New System.Drawing.Point(572, 263)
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
		Me.lblLocation.Location = New System.Drawing.Point(572, 234)
		Me.lblLocation.Name = "lblLocation"
		Me.lblLocation.Size = New System.Drawing.Size(50, 15)
		Me.lblLocation.TabIndex = 904
		Me.lblLocation.Text = "Location"
		'
		'lblMode
		'
		Me.lblMode.AutoSize = True
		Me.lblMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblMode.Location = New System.Drawing.Point(572, 210)
		Me.lblMode.Name = "lblMode"
		Me.lblMode.Size = New System.Drawing.Size(36, 15)
		Me.lblMode.TabIndex = 903
		Me.lblMode.Tag = "0"
		Me.lblMode.Text = "Mode"
		'
		'frmStandardText
		'
		Me.AcceptButton = Me.cmd6
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.cmd5
		Me.ClientSize = New System.Drawing.Size(421, 92)
		Me.ControlBox = False
		Me.Controls.Add(Me.lblOption)
		Me.Controls.Add(Me.lblLocation)
		Me.Controls.Add(Me.lblMode)
		Me.Controls.Add(Me.lst)
		Me.Controls.Add(Me.pnl)
		Me.Controls.Add(Me.lblCount)
		Me.Controls.Add(Me.cmd1)
		Me.Controls.Add(Me.cmd2)
		Me.Controls.Add(Me.cmd0)
		Me.Controls.Add(Me.cmd4)
		Me.Controls.Add(Me.cmd3)
		Me.Controls.Add(Me.lbl0)
		Me.Controls.Add(Me.lblFormNum)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmStandardText"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Standard Text"
		Me.pnl.ResumeLayout(False)
		Me.pnl.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
