<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCountry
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
        Me.cmd6 = New System.Windows.Forms.Button
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd2 = New System.Windows.Forms.Button
        Me.cmd3 = New System.Windows.Forms.Button
        Me.pan0 = New System.Windows.Forms.Panel
        Me.lbl3 = New System.Windows.Forms.Label
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lkpInfo0 = New System.Windows.Forms.Label
        Me.lkp0 = New System.Windows.Forms.Button
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl0 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.cmd5 = New System.Windows.Forms.Button
        Me.cmd4 = New System.Windows.Forms.Button
        Me.chkOption = New System.Windows.Forms.CheckBox
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblSource = New System.Windows.Forms.Label
        Me.lblMode = New System.Windows.Forms.Label
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.grd.Size = New System.Drawing.Size(392, 350)
        Me.grd.TabIndex = 0
        '
        'cmd0
        '
        Me.cmd0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(399, 18)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 2
        Me.cmd0.Text = "C&lose"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd6
        '
        Me.cmd6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd6.Enabled = False
        Me.cmd6.Location = New System.Drawing.Point(399, 49)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(115, 25)
        Me.cmd6.TabIndex = 3
        Me.cmd6.Text = "&Select"
        Me.cmd6.UseVisualStyleBackColor = True
        Me.cmd6.Visible = False
        '
        'lblFormNum
        '
        Me.lblFormNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.BackColor = System.Drawing.Color.Transparent
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(430, 1)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 1
        Me.lblFormNum.Text = "1.10.08.000"
        Me.lblFormNum.Visible = False
        '
        'cmd1
        '
        Me.cmd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd1.Location = New System.Drawing.Point(399, 80)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 4
        Me.cmd1.Text = "&Add"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd2.Location = New System.Drawing.Point(399, 111)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(115, 25)
        Me.cmd2.TabIndex = 5
        Me.cmd2.Text = "&Edit"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd3.Location = New System.Drawing.Point(399, 142)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(115, 25)
        Me.cmd3.TabIndex = 6
        Me.cmd3.Text = "&Delete"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'pan0
        '
        Me.pan0.Location = New System.Drawing.Point(418, 263)
        Me.pan0.Name = "pan0"
        Me.pan0.Size = New System.Drawing.Size(35, 19)
        Me.pan0.TabIndex = 1
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(1, 435)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(52, 13)
        Me.lbl3.TabIndex = 6
        Me.lbl3.Text = "C&urrency:"
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(95, 433)
        Me.txt3.MaxLength = 3
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(72, 20)
        Me.txt3.TabIndex = 7
        Me.txt3.Tag = "211z"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(95, 387)
        Me.txt1.MaxLength = 30
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(213, 20)
        Me.txt1.TabIndex = 3
        '
        'lkpInfo0
        '
        Me.lkpInfo0.ForeColor = System.Drawing.Color.Blue
        Me.lkpInfo0.Location = New System.Drawing.Point(197, 436)
        Me.lkpInfo0.Name = "lkpInfo0"
        Me.lkpInfo0.Size = New System.Drawing.Size(70, 15)
        Me.lkpInfo0.TabIndex = 624
        Me.lkpInfo0.Visible = False
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(170, 433)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 621
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(95, 364)
        Me.txt0.MaxLength = 3
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(72, 20)
        Me.txt0.TabIndex = 1
        Me.txt0.Tag = "211z"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(1, 391)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(38, 13)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "Na&me:"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(1, 413)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(73, 13)
        Me.lbl2.TabIndex = 4
        Me.lbl2.Text = "&Access Code:"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(1, 369)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(35, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "C&ode:"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(95, 410)
        Me.txt2.MaxLength = 10
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(99, 20)
        Me.txt2.TabIndex = 5
        '
        'cmd5
        '
        Me.cmd5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd5.Location = New System.Drawing.Point(399, 394)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(115, 25)
        Me.cmd5.TabIndex = 12
        Me.cmd5.Text = "S&ave"
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd4.Location = New System.Drawing.Point(399, 363)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(115, 25)
        Me.cmd4.TabIndex = 11
        Me.cmd4.Text = "&Cancel"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'chkOption
        '
        Me.chkOption.AutoSize = True
        Me.chkOption.Location = New System.Drawing.Point(418, 240)
        Me.chkOption.Name = "chkOption"
        Me.chkOption.Size = New System.Drawing.Size(75, 17)
        Me.chkOption.TabIndex = 10
        Me.chkOption.Text = "chkOption"
        Me.chkOption.UseVisualStyleBackColor = True
        Me.chkOption.Visible = False
        '
        'lblLocation
        '
        Me.lblLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLocation.Location = New System.Drawing.Point(418, 180)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(100, 19)
        Me.lblLocation.TabIndex = 7
        Me.lblLocation.Text = "Location"
        Me.lblLocation.Visible = False
        '
        'lblSource
        '
        Me.lblSource.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource.Location = New System.Drawing.Point(418, 199)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(100, 19)
        Me.lblSource.TabIndex = 8
        Me.lblSource.Visible = False
        '
        'lblMode
        '
        Me.lblMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMode.Location = New System.Drawing.Point(418, 218)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(100, 19)
        Me.lblMode.TabIndex = 9
        Me.lblMode.Visible = False
        '
        'frmCountry
        '
        Me.AcceptButton = Me.cmd6
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 358)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.lblSource)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.lkpInfo0)
        Me.Controls.Add(Me.chkOption)
        Me.Controls.Add(Me.lkp0)
        Me.Controls.Add(Me.pan0)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd6)
        Me.Controls.Add(Me.grd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCountry"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Country Codes"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents pan0 As System.Windows.Forms.Panel
    Friend WithEvents lkpInfo0 As System.Windows.Forms.Label
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents chkOption As System.Windows.Forms.CheckBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents lblMode As System.Windows.Forms.Label
End Class
