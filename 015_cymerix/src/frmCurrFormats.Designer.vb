<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCurrFormats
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grd = New System.Windows.Forms.DataGridView
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.FormNum = New System.Windows.Forms.Label
        Me.cmd2 = New System.Windows.Forms.Button
        Me.cmd3 = New System.Windows.Forms.Button
        Me.cmd6 = New System.Windows.Forms.Button
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.grp1 = New System.Windows.Forms.GroupBox
        Me.opt3 = New System.Windows.Forms.RadioButton
        Me.opt2 = New System.Windows.Forms.RadioButton
        Me.opt0 = New System.Windows.Forms.RadioButton
        Me.opt1 = New System.Windows.Forms.RadioButton
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblSource = New System.Windows.Forms.Label
        Me.chkOption = New System.Windows.Forms.CheckBox
        Me.cmd5 = New System.Windows.Forms.Button
        Me.cmd4 = New System.Windows.Forms.Button
        Me.pan0 = New System.Windows.Forms.Panel
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp0.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        Me.grd.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.Location = New System.Drawing.Point(4, 4)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.RowHeadersVisible = False
        Me.grd.RowHeadersWidth = 35
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grd.RowTemplate.Height = 18
        Me.grd.RowTemplate.ReadOnly = True
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.ShowCellToolTips = False
        Me.grd.Size = New System.Drawing.Size(347, 288)
        Me.grd.TabIndex = 0
        '
        'cmd0
        '
        Me.cmd0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(353, 18)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 2
        Me.cmd0.Text = "C&lose"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd1.Location = New System.Drawing.Point(353, 49)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 3
        Me.cmd1.Text = "&Select"
        Me.cmd1.UseVisualStyleBackColor = True
        Me.cmd1.Visible = False
        '
        'FormNum
        '
        Me.FormNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormNum.AutoSize = True
        Me.FormNum.BackColor = System.Drawing.Color.Transparent
        Me.FormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormNum.ForeColor = System.Drawing.Color.Blue
        Me.FormNum.Location = New System.Drawing.Point(384, 1)
        Me.FormNum.Name = "FormNum"
        Me.FormNum.Size = New System.Drawing.Size(84, 14)
        Me.FormNum.TabIndex = 1
        Me.FormNum.Text = "1.10.06.000"
        Me.FormNum.Visible = False
        '
        'cmd2
        '
        Me.cmd2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd2.Location = New System.Drawing.Point(353, 80)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(115, 25)
        Me.cmd2.TabIndex = 4
        Me.cmd2.Text = "&Add"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd3.Location = New System.Drawing.Point(353, 111)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(115, 25)
        Me.cmd3.TabIndex = 5
        Me.cmd3.Text = "&Edit"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'cmd6
        '
        Me.cmd6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd6.Location = New System.Drawing.Point(353, 142)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(115, 25)
        Me.cmd6.TabIndex = 6
        Me.cmd6.Text = "&Delete"
        Me.cmd6.UseVisualStyleBackColor = True
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.chk1)
        Me.grp0.Controls.Add(Me.chk0)
        Me.grp0.Location = New System.Drawing.Point(1, 374)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(216, 64)
        Me.grp0.TabIndex = 6
        Me.grp0.TabStop = False
        Me.grp0.Text = "Options"
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Checked = True
        Me.chk1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk1.Location = New System.Drawing.Point(15, 44)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(123, 17)
        Me.chk1.TabIndex = 1
        Me.chk1.Text = "Show Deci&mal Digits"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Checked = True
        Me.chk0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk0.Location = New System.Drawing.Point(15, 23)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(158, 17)
        Me.chk0.TabIndex = 0
        Me.chk0.Text = "Show T&housands Separator"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.opt3)
        Me.grp1.Controls.Add(Me.opt2)
        Me.grp1.Controls.Add(Me.opt0)
        Me.grp1.Controls.Add(Me.opt1)
        Me.grp1.Location = New System.Drawing.Point(228, 331)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(123, 107)
        Me.grp1.TabIndex = 7
        Me.grp1.TabStop = False
        Me.grp1.Text = " Rounding Options "
        '
        'opt3
        '
        Me.opt3.AutoSize = True
        Me.opt3.Location = New System.Drawing.Point(14, 83)
        Me.opt3.Name = "opt3"
        Me.opt3.Size = New System.Drawing.Size(46, 17)
        Me.opt3.TabIndex = 3
        Me.opt3.Text = "11.0"
        Me.opt3.UseVisualStyleBackColor = True
        '
        'opt2
        '
        Me.opt2.AutoSize = True
        Me.opt2.Location = New System.Drawing.Point(14, 63)
        Me.opt2.Name = "opt2"
        Me.opt2.Size = New System.Drawing.Size(46, 17)
        Me.opt2.TabIndex = 2
        Me.opt2.Text = "10.1"
        Me.opt2.UseVisualStyleBackColor = True
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Checked = True
        Me.opt0.Location = New System.Drawing.Point(14, 43)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(52, 17)
        Me.opt0.TabIndex = 1
        Me.opt0.TabStop = True
        Me.opt0.Text = "10.05"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(14, 23)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(52, 17)
        Me.opt1.TabIndex = 0
        Me.opt1.Text = "10.01"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(151, 299)
        Me.txt0.MaxLength = 1
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(25, 20)
        Me.txt0.TabIndex = 1
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(1, 325)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(97, 13)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "&Decimal Separator:"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(1, 348)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(77, 13)
        Me.lbl2.TabIndex = 4
        Me.lbl2.Text = "D&ecimal Digits:"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(151, 322)
        Me.txt1.MaxLength = 1
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(25, 20)
        Me.txt1.TabIndex = 3
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(151, 345)
        Me.txt2.MaxLength = 3
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(50, 20)
        Me.txt2.TabIndex = 5
        Me.txt2.Tag = "11"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(1, 302)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(112, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "&Thousands Separator:"
        '
        'lblLocation
        '
        Me.lblLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLocation.Location = New System.Drawing.Point(486, 440)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(100, 19)
        Me.lblLocation.TabIndex = 653
        Me.lblLocation.Text = "Location"
        Me.lblLocation.Visible = False
        '
        'lblSource
        '
        Me.lblSource.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource.Location = New System.Drawing.Point(486, 421)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(100, 19)
        Me.lblSource.TabIndex = 654
        Me.lblSource.Visible = False
        '
        'chkOption
        '
        Me.chkOption.AutoSize = True
        Me.chkOption.Location = New System.Drawing.Point(486, 401)
        Me.chkOption.Name = "chkOption"
        Me.chkOption.Size = New System.Drawing.Size(50, 17)
        Me.chkOption.TabIndex = 655
        Me.chkOption.Text = "Load"
        Me.chkOption.UseVisualStyleBackColor = True
        Me.chkOption.Visible = False
        '
        'cmd5
        '
        Me.cmd5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd5.Location = New System.Drawing.Point(353, 328)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(115, 25)
        Me.cmd5.TabIndex = 8
        Me.cmd5.Text = "S&ave"
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd4.Location = New System.Drawing.Point(353, 297)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(115, 25)
        Me.cmd4.TabIndex = 7
        Me.cmd4.Text = "&Cancel"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'pan0
        '
        Me.pan0.Location = New System.Drawing.Point(637, 172)
        Me.pan0.Name = "pan0"
        Me.pan0.Size = New System.Drawing.Size(23, 16)
        Me.pan0.TabIndex = 1
        '
        'frmCurrFormats
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 295)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.pan0)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.chkOption)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lblSource)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.cmd6)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.FormNum)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.grd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCurrFormats"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Currency Formats"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents FormNum As System.Windows.Forms.Label
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents chkOption As System.Windows.Forms.CheckBox
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents opt2 As System.Windows.Forms.RadioButton
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents opt3 As System.Windows.Forms.RadioButton
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents pan0 As System.Windows.Forms.Panel
End Class
