<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChartGroup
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
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lblNr = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.grp1 = New System.Windows.Forms.GroupBox
        Me.opt4 = New System.Windows.Forms.RadioButton
        Me.opt3 = New System.Windows.Forms.RadioButton
        Me.opt5 = New System.Windows.Forms.RadioButton
        Me.cbo2 = New System.Windows.Forms.ComboBox
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.cbo1 = New System.Windows.Forms.ComboBox
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.opt0 = New System.Windows.Forms.RadioButton
        Me.opt2 = New System.Windows.Forms.RadioButton
        Me.opt1 = New System.Windows.Forms.RadioButton
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.lblOption = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblMode = New System.Windows.Forms.Label
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.grp1.SuspendLayout()
        Me.grp0.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(392, 2)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 910
        Me.lblFormNum.Text = "7.80.03.004"
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(349, 24)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(124, 25)
        Me.cmd0.TabIndex = 8
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Enabled = False
        Me.cmd1.Location = New System.Drawing.Point(349, 56)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(124, 25)
        Me.cmd1.TabIndex = 7
        Me.cmd1.Text = "S&ave"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(9, 63)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(66, 13)
        Me.lbl2.TabIndex = 916
        Me.lbl2.Text = "&Description :"
        '
        'lblNr
        '
        Me.lblNr.AutoSize = True
        Me.lblNr.Location = New System.Drawing.Point(101, 10)
        Me.lblNr.Name = "lblNr"
        Me.lblNr.Size = New System.Drawing.Size(0, 13)
        Me.lblNr.TabIndex = 915
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(101, 33)
        Me.txt0.MaxLength = 10
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(102, 20)
        Me.txt0.TabIndex = 0
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(9, 37)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(35, 13)
        Me.lbl1.TabIndex = 914
        Me.lbl1.Text = "C&ode:"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(101, 59)
        Me.txt1.MaxLength = 50
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(236, 20)
        Me.txt1.TabIndex = 1
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(9, 10)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(21, 13)
        Me.lbl0.TabIndex = 912
        Me.lbl0.Text = "Nr:"
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.opt4)
        Me.grp1.Controls.Add(Me.opt3)
        Me.grp1.Controls.Add(Me.opt5)
        Me.grp1.Controls.Add(Me.cbo2)
        Me.grp1.Controls.Add(Me.cbo0)
        Me.grp1.Controls.Add(Me.cbo1)
        Me.grp1.Location = New System.Drawing.Point(12, 200)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(352, 100)
        Me.grp1.TabIndex = 6
        Me.grp1.TabStop = False
        Me.grp1.Text = " Parent "
        '
        'opt4
        '
        Me.opt4.AutoSize = True
        Me.opt4.Location = New System.Drawing.Point(17, 46)
        Me.opt4.Name = "opt4"
        Me.opt4.Size = New System.Drawing.Size(50, 17)
        Me.opt4.TabIndex = 879
        Me.opt4.Text = "Class"
        Me.opt4.UseVisualStyleBackColor = True
        '
        'opt3
        '
        Me.opt3.AutoSize = True
        Me.opt3.Checked = True
        Me.opt3.Location = New System.Drawing.Point(17, 21)
        Me.opt3.Name = "opt3"
        Me.opt3.Size = New System.Drawing.Size(67, 17)
        Me.opt3.TabIndex = 878
        Me.opt3.TabStop = True
        Me.opt3.Text = "Category"
        Me.opt3.UseVisualStyleBackColor = True
        '
        'opt5
        '
        Me.opt5.AutoSize = True
        Me.opt5.Location = New System.Drawing.Point(17, 71)
        Me.opt5.Name = "opt5"
        Me.opt5.Size = New System.Drawing.Size(54, 17)
        Me.opt5.TabIndex = 876
        Me.opt5.Text = "Group"
        Me.opt5.UseVisualStyleBackColor = True
        '
        'cbo2
        '
        Me.cbo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo2.FormattingEnabled = True
        Me.cbo2.Location = New System.Drawing.Point(108, 69)
        Me.cbo2.Name = "cbo2"
        Me.cbo2.Size = New System.Drawing.Size(234, 21)
        Me.cbo2.TabIndex = 2
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(108, 19)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(234, 21)
        Me.cbo0.TabIndex = 0
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(108, 44)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(234, 21)
        Me.cbo1.TabIndex = 1
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.opt0)
        Me.grp0.Controls.Add(Me.opt2)
        Me.grp0.Controls.Add(Me.opt1)
        Me.grp0.Enabled = False
        Me.grp0.Location = New System.Drawing.Point(12, 85)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(174, 104)
        Me.grp0.TabIndex = 2
        Me.grp0.TabStop = False
        Me.grp0.Text = "Kind "
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Checked = True
        Me.opt0.Location = New System.Drawing.Point(17, 19)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(50, 17)
        Me.opt0.TabIndex = 0
        Me.opt0.TabStop = True
        Me.opt0.Text = "Class"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'opt2
        '
        Me.opt2.AutoSize = True
        Me.opt2.Location = New System.Drawing.Point(17, 69)
        Me.opt2.Name = "opt2"
        Me.opt2.Size = New System.Drawing.Size(71, 17)
        Me.opt2.TabIndex = 2
        Me.opt2.Text = "Subgroup"
        Me.opt2.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(17, 44)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(54, 17)
        Me.opt1.TabIndex = 1
        Me.opt1.Text = "Group"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(198, 138)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(79, 17)
        Me.chk0.TabIndex = 3
        Me.chk0.Text = "VAT Group"
        Me.chk0.UseVisualStyleBackColor = True
        Me.chk0.Visible = False
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(198, 161)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(118, 17)
        Me.chk1.TabIndex = 4
        Me.chk1.Text = "Depreciation Group"
        Me.chk1.UseVisualStyleBackColor = True
        Me.chk1.Visible = False
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(198, 92)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(75, 17)
        Me.chk2.TabIndex = 5
        Me.chk2.Text = "Debit Side"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'lblOption
        '
        Me.lblOption.AutoSize = True
        Me.lblOption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOption.Location = New System.Drawing.Point(421, 171)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Size = New System.Drawing.Size(40, 15)
        Me.lblOption.TabIndex = 924
        Me.lblOption.Text = "Option"
        Me.lblOption.Visible = False
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLocation.Location = New System.Drawing.Point(421, 142)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(50, 15)
        Me.lblLocation.TabIndex = 923
        Me.lblLocation.Text = "Location"
        Me.lblLocation.Visible = False
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMode.Location = New System.Drawing.Point(421, 118)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(36, 15)
        Me.lblMode.TabIndex = 922
        Me.lblMode.Text = "Mode"
        Me.lblMode.Visible = False
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Location = New System.Drawing.Point(198, 115)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(116, 17)
        Me.chk3.TabIndex = 925
        Me.chk3.Text = "Show Income/Lost"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'frmChartGroup
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(477, 310)
        Me.ControlBox = False
        Me.Controls.Add(Me.chk3)
        Me.Controls.Add(Me.lblOption)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.chk2)
        Me.Controls.Add(Me.chk1)
        Me.Controls.Add(Me.chk0)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lblNr)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChartGroup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Chart Groups"
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lblNr As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents opt4 As System.Windows.Forms.RadioButton
    Friend WithEvents opt3 As System.Windows.Forms.RadioButton
    Friend WithEvents opt5 As System.Windows.Forms.RadioButton
    Friend WithEvents cbo2 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents opt2 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents lblOption As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
End Class
