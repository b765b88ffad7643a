<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportList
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
        Me.grd2 = New System.Windows.Forms.DataGridView
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.mnu = New System.Windows.Forms.MenuStrip
        Me.mnu0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0_4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0_5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0_6 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0_7 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0_8 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.FormNum = New System.Windows.Forms.Label
        Me.grp = New System.Windows.Forms.GroupBox
        Me.chk15 = New System.Windows.Forms.CheckBox
        Me.chk13 = New System.Windows.Forms.CheckBox
        Me.chk12 = New System.Windows.Forms.CheckBox
        Me.chk11 = New System.Windows.Forms.CheckBox
        Me.chk10 = New System.Windows.Forms.CheckBox
        Me.chk9 = New System.Windows.Forms.CheckBox
        Me.chk8 = New System.Windows.Forms.CheckBox
        Me.chk7 = New System.Windows.Forms.CheckBox
        Me.chk6 = New System.Windows.Forms.CheckBox
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.grp1 = New System.Windows.Forms.GroupBox
        Me.chk19 = New System.Windows.Forms.CheckBox
        Me.chk18 = New System.Windows.Forms.CheckBox
        Me.chk17 = New System.Windows.Forms.CheckBox
        Me.chk16 = New System.Windows.Forms.CheckBox
        CType(Me.grd2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnu.SuspendLayout()
        Me.grp.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grd2
        '
        Me.grd2.AllowUserToAddRows = False
        Me.grd2.AllowUserToDeleteRows = False
        Me.grd2.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd2.Location = New System.Drawing.Point(12, 36)
        Me.grd2.MultiSelect = False
        Me.grd2.Name = "grd2"
        Me.grd2.RowHeadersVisible = False
        Me.grd2.RowHeadersWidth = 35
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd2.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grd2.RowTemplate.Height = 18
        Me.grd2.RowTemplate.ReadOnly = True
        Me.grd2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd2.ShowCellToolTips = False
        Me.grd2.Size = New System.Drawing.Size(598, 458)
        Me.grd2.TabIndex = 1
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(660, 46)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 2
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(660, 77)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 3
        Me.cmd1.Text = "&Search"
        Me.cmd1.UseVisualStyleBackColor = True
        Me.cmd1.Visible = False
        '
        'mnu
        '
        Me.mnu.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0, Me.mnu1, Me.mnu2})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.Name = "mnu"
        Me.mnu.Size = New System.Drawing.Size(789, 24)
        Me.mnu.TabIndex = 0
        Me.mnu.Text = "MenuStrip1"
        '
        'mnu0
        '
        Me.mnu0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0_0, Me.mnu0_1, Me.mnu0_2, Me.mnu0_3})
        Me.mnu0.Name = "mnu0"
        Me.mnu0.Size = New System.Drawing.Size(51, 20)
        Me.mnu0.Text = "Na&mes"
        '
        'mnu0_0
        '
        Me.mnu0_0.Name = "mnu0_0"
        Me.mnu0_0.Size = New System.Drawing.Size(123, 22)
        Me.mnu0_0.Text = "&Add..."
        '
        'mnu0_1
        '
        Me.mnu0_1.Name = "mnu0_1"
        Me.mnu0_1.Size = New System.Drawing.Size(123, 22)
        Me.mnu0_1.Text = "&Open..."
        '
        'mnu0_2
        '
        Me.mnu0_2.Name = "mnu0_2"
        Me.mnu0_2.Size = New System.Drawing.Size(123, 22)
        Me.mnu0_2.Text = "&Delete"
        '
        'mnu1
        '
        Me.mnu1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu1_1, Me.mnu1_0})
        Me.mnu1.Name = "mnu1"
        Me.mnu1.Size = New System.Drawing.Size(57, 20)
        Me.mnu1.Text = "&Reports"
        Me.mnu1.Visible = False
        '
        'mnu1_1
        '
        Me.mnu1_1.Name = "mnu1_1"
        Me.mnu1_1.Size = New System.Drawing.Size(115, 22)
        Me.mnu1_1.Text = "&Edit..."
        '
        'mnu1_0
        '
        Me.mnu1_0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu1_0_0, Me.mnu1_0_1, Me.mnu1_0_2, Me.mnu1_0_3, Me.mnu1_0_4, Me.mnu1_0_5, Me.mnu1_0_6, Me.mnu1_0_7, Me.mnu1_0_8})
        Me.mnu1_0.Name = "mnu1_0"
        Me.mnu1_0.Size = New System.Drawing.Size(115, 22)
        Me.mnu1_0.Text = "&New"
        '
        'mnu1_0_0
        '
        Me.mnu1_0_0.Name = "mnu1_0_0"
        Me.mnu1_0_0.Size = New System.Drawing.Size(237, 22)
        Me.mnu1_0_0.Text = "Address List"
        Me.mnu1_0_0.Visible = False
        '
        'mnu1_0_1
        '
        Me.mnu1_0_1.Name = "mnu1_0_1"
        Me.mnu1_0_1.Size = New System.Drawing.Size(237, 22)
        Me.mnu1_0_1.Text = "Contact List"
        '
        'mnu1_0_2
        '
        Me.mnu1_0_2.Name = "mnu1_0_2"
        Me.mnu1_0_2.Size = New System.Drawing.Size(237, 22)
        Me.mnu1_0_2.Text = "Address Labels"
        '
        'mnu1_0_3
        '
        Me.mnu1_0_3.Name = "mnu1_0_3"
        Me.mnu1_0_3.Size = New System.Drawing.Size(237, 22)
        Me.mnu1_0_3.Text = "Contact Labels"
        '
        'mnu1_0_4
        '
        Me.mnu1_0_4.Name = "mnu1_0_4"
        Me.mnu1_0_4.Size = New System.Drawing.Size(237, 22)
        Me.mnu1_0_4.Text = "Address Card"
        '
        'mnu1_0_5
        '
        Me.mnu1_0_5.Name = "mnu1_0_5"
        Me.mnu1_0_5.Size = New System.Drawing.Size(237, 22)
        Me.mnu1_0_5.Text = "Contact Card"
        '
        'mnu1_0_6
        '
        Me.mnu1_0_6.Name = "mnu1_0_6"
        Me.mnu1_0_6.Size = New System.Drawing.Size(237, 22)
        Me.mnu1_0_6.Text = "Address Card w/ Customer Info"
        '
        'mnu1_0_7
        '
        Me.mnu1_0_7.Name = "mnu1_0_7"
        Me.mnu1_0_7.Size = New System.Drawing.Size(237, 22)
        Me.mnu1_0_7.Text = "Address Card w/ Supplier Info"
        '
        'mnu1_0_8
        '
        Me.mnu1_0_8.Name = "mnu1_0_8"
        Me.mnu1_0_8.Size = New System.Drawing.Size(237, 22)
        Me.mnu1_0_8.Text = "Document List"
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
        Me.mnu2_0.Size = New System.Drawing.Size(176, 22)
        Me.mnu2_0.Text = "&Restore Grid Width"
        '
        'FormNum
        '
        Me.FormNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormNum.AutoSize = True
        Me.FormNum.BackColor = System.Drawing.Color.Transparent
        Me.FormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormNum.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.FormNum.Location = New System.Drawing.Point(686, 29)
        Me.FormNum.Name = "FormNum"
        Me.FormNum.Size = New System.Drawing.Size(91, 14)
        Me.FormNum.TabIndex = 64
        Me.FormNum.Text = "31.90.00.000"
        '
        'grp
        '
        Me.grp.Controls.Add(Me.chk15)
        Me.grp.Controls.Add(Me.chk13)
        Me.grp.Controls.Add(Me.chk12)
        Me.grp.Controls.Add(Me.chk11)
        Me.grp.Controls.Add(Me.chk10)
        Me.grp.Controls.Add(Me.chk9)
        Me.grp.Controls.Add(Me.chk8)
        Me.grp.Controls.Add(Me.chk7)
        Me.grp.Controls.Add(Me.chk6)
        Me.grp.Controls.Add(Me.chk5)
        Me.grp.Controls.Add(Me.chk4)
        Me.grp.Controls.Add(Me.chk3)
        Me.grp.Controls.Add(Me.chk2)
        Me.grp.Location = New System.Drawing.Point(795, 108)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(182, 386)
        Me.grp.TabIndex = 4
        Me.grp.TabStop = False
        Me.grp.Text = "Options"
        '
        'chk15
        '
        Me.chk15.AutoSize = True
        Me.chk15.Checked = True
        Me.chk15.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk15.Enabled = False
        Me.chk15.Location = New System.Drawing.Point(11, 364)
        Me.chk15.Name = "chk15"
        Me.chk15.Size = New System.Drawing.Size(120, 17)
        Me.chk15.TabIndex = 15
        Me.chk15.Text = "New Tax Statement"
        Me.chk15.UseVisualStyleBackColor = True
        '
        'chk13
        '
        Me.chk13.AutoSize = True
        Me.chk13.Checked = True
        Me.chk13.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk13.Enabled = False
        Me.chk13.Location = New System.Drawing.Point(11, 318)
        Me.chk13.Name = "chk13"
        Me.chk13.Size = New System.Drawing.Size(103, 17)
        Me.chk13.TabIndex = 13
        Me.chk13.Text = "Bank Instruction"
        Me.chk13.UseVisualStyleBackColor = True
        '
        'chk12
        '
        Me.chk12.AutoSize = True
        Me.chk12.Checked = True
        Me.chk12.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk12.Enabled = False
        Me.chk12.Location = New System.Drawing.Point(11, 295)
        Me.chk12.Name = "chk12"
        Me.chk12.Size = New System.Drawing.Size(108, 17)
        Me.chk12.TabIndex = 12
        Me.chk12.Text = "Employee Advice"
        Me.chk12.UseVisualStyleBackColor = True
        '
        'chk11
        '
        Me.chk11.AutoSize = True
        Me.chk11.Checked = True
        Me.chk11.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk11.Enabled = False
        Me.chk11.Location = New System.Drawing.Point(11, 272)
        Me.chk11.Name = "chk11"
        Me.chk11.Size = New System.Drawing.Size(118, 17)
        Me.chk11.TabIndex = 11
        Me.chk11.Text = "Salary Payment List"
        Me.chk11.UseVisualStyleBackColor = True
        '
        'chk10
        '
        Me.chk10.AutoSize = True
        Me.chk10.Checked = True
        Me.chk10.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk10.Enabled = False
        Me.chk10.Location = New System.Drawing.Point(11, 249)
        Me.chk10.Name = "chk10"
        Me.chk10.Size = New System.Drawing.Size(115, 17)
        Me.chk10.TabIndex = 10
        Me.chk10.Text = "Employee's Payslip"
        Me.chk10.UseVisualStyleBackColor = True
        '
        'chk9
        '
        Me.chk9.AutoSize = True
        Me.chk9.Checked = True
        Me.chk9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk9.Enabled = False
        Me.chk9.Location = New System.Drawing.Point(27, 226)
        Me.chk9.Name = "chk9"
        Me.chk9.Size = New System.Drawing.Size(87, 17)
        Me.chk9.TabIndex = 9
        Me.chk9.Text = "Salary Types"
        Me.chk9.UseVisualStyleBackColor = True
        '
        'chk8
        '
        Me.chk8.AutoSize = True
        Me.chk8.Checked = True
        Me.chk8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk8.Enabled = False
        Me.chk8.Location = New System.Drawing.Point(27, 203)
        Me.chk8.Name = "chk8"
        Me.chk8.Size = New System.Drawing.Size(88, 17)
        Me.chk8.TabIndex = 8
        Me.chk8.Text = "Group Codes"
        Me.chk8.UseVisualStyleBackColor = True
        '
        'chk7
        '
        Me.chk7.AutoSize = True
        Me.chk7.Enabled = False
        Me.chk7.Location = New System.Drawing.Point(11, 180)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(56, 17)
        Me.chk7.TabIndex = 7
        Me.chk7.Text = "Codes"
        Me.chk7.UseVisualStyleBackColor = True
        '
        'chk6
        '
        Me.chk6.AutoSize = True
        Me.chk6.Checked = True
        Me.chk6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk6.Enabled = False
        Me.chk6.Location = New System.Drawing.Point(27, 157)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(108, 17)
        Me.chk6.TabIndex = 6
        Me.chk6.Text = "Labels and Cards"
        Me.chk6.UseVisualStyleBackColor = True
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.Checked = True
        Me.chk5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk5.Enabled = False
        Me.chk5.Location = New System.Drawing.Point(27, 134)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(91, 17)
        Me.chk5.TabIndex = 5
        Me.chk5.Text = "Employee List"
        Me.chk5.UseVisualStyleBackColor = True
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.Enabled = False
        Me.chk4.Location = New System.Drawing.Point(11, 111)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(77, 17)
        Me.chk4.TabIndex = 4
        Me.chk4.Text = "Employees"
        Me.chk4.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Location = New System.Drawing.Point(11, 88)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(93, 17)
        Me.chk3.TabIndex = 3
        Me.chk3.Text = "Vat Statement"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Enabled = False
        Me.chk2.Location = New System.Drawing.Point(11, 65)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(71, 17)
        Me.chk2.TabIndex = 2
        Me.chk2.Text = "Reminder"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.chk19)
        Me.grp1.Controls.Add(Me.chk18)
        Me.grp1.Controls.Add(Me.chk17)
        Me.grp1.Controls.Add(Me.chk16)
        Me.grp1.Location = New System.Drawing.Point(616, 108)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(173, 105)
        Me.grp1.TabIndex = 65
        Me.grp1.TabStop = False
        Me.grp1.Text = "Options"
        Me.grp1.Visible = False
        '
        'chk19
        '
        Me.chk19.AutoSize = True
        Me.chk19.Location = New System.Drawing.Point(11, 76)
        Me.chk19.Name = "chk19"
        Me.chk19.Size = New System.Drawing.Size(55, 17)
        Me.chk19.TabIndex = 3
        Me.chk19.Text = "Salary"
        Me.chk19.UseVisualStyleBackColor = True
        '
        'chk18
        '
        Me.chk18.AutoSize = True
        Me.chk18.Location = New System.Drawing.Point(11, 53)
        Me.chk18.Name = "chk18"
        Me.chk18.Size = New System.Drawing.Size(40, 17)
        Me.chk18.TabIndex = 2
        Me.chk18.Text = "GL"
        Me.chk18.UseVisualStyleBackColor = True
        '
        'chk17
        '
        Me.chk17.AutoSize = True
        Me.chk17.Location = New System.Drawing.Point(11, 30)
        Me.chk17.Name = "chk17"
        Me.chk17.Size = New System.Drawing.Size(41, 17)
        Me.chk17.TabIndex = 1
        Me.chk17.Text = "AR"
        Me.chk17.UseVisualStyleBackColor = True
        '
        'chk16
        '
        Me.chk16.AutoSize = True
        Me.chk16.Location = New System.Drawing.Point(11, 30)
        Me.chk16.Name = "chk16"
        Me.chk16.Size = New System.Drawing.Size(40, 17)
        Me.chk16.TabIndex = 0
        Me.chk16.Text = "AP"
        Me.chk16.UseVisualStyleBackColor = True
        Me.chk16.Visible = False
        '
        'frmReportList
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(789, 501)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.FormNum)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.grd2)
        Me.Controls.Add(Me.mnu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.mnu
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReportList"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reports List"
        CType(Me.grd2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grd2 As System.Windows.Forms.DataGridView
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents mnu As System.Windows.Forms.MenuStrip
    Friend WithEvents mnu0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FormNum As System.Windows.Forms.Label
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents mnu0_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_3 As New System.Windows.Forms.ToolStripMenuItem With {.Name = "mnu0_3", .Text = "Re&marks..."}
    Friend WithEvents mnu1_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_0_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents mnu1_0_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_0_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_0_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_0_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_0_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_0_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_0_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_0_8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chk10 As System.Windows.Forms.CheckBox
    Friend WithEvents chk9 As System.Windows.Forms.CheckBox
    Friend WithEvents chk8 As System.Windows.Forms.CheckBox
    Friend WithEvents chk7 As System.Windows.Forms.CheckBox
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk15 As System.Windows.Forms.CheckBox
    Friend WithEvents chk13 As System.Windows.Forms.CheckBox
    Friend WithEvents chk12 As System.Windows.Forms.CheckBox
    Friend WithEvents chk11 As System.Windows.Forms.CheckBox
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents chk18 As System.Windows.Forms.CheckBox
    Friend WithEvents chk17 As System.Windows.Forms.CheckBox
    Friend WithEvents chk16 As System.Windows.Forms.CheckBox
    Friend WithEvents chk19 As System.Windows.Forms.CheckBox
End Class
