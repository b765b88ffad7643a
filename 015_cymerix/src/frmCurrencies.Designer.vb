<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCurrencies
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
        Me.lblSource = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.chkOption = New System.Windows.Forms.CheckBox
        Me.cmd4 = New System.Windows.Forms.Button
        Me.cmd5 = New System.Windows.Forms.Button
        Me.pan0 = New System.Windows.Forms.Panel
        Me.lkpInfo0 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lkp0 = New System.Windows.Forms.Button
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.lkp1 = New System.Windows.Forms.Button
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
        Me.grd.Size = New System.Drawing.Size(347, 260)
        Me.grd.TabIndex = 0
        '
        'cmd0
        '
        Me.cmd0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(354, 18)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 12
        Me.cmd0.Text = "C&lose"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd1.Location = New System.Drawing.Point(354, 49)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 13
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
        Me.FormNum.Location = New System.Drawing.Point(385, 1)
        Me.FormNum.Name = "FormNum"
        Me.FormNum.Size = New System.Drawing.Size(84, 14)
        Me.FormNum.TabIndex = 1
        Me.FormNum.Text = "1.10.05.000"
        Me.FormNum.Visible = False
        '
        'cmd2
        '
        Me.cmd2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd2.Location = New System.Drawing.Point(354, 80)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(115, 25)
        Me.cmd2.TabIndex = 14
        Me.cmd2.Text = "&Add"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd3.Location = New System.Drawing.Point(354, 111)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(115, 25)
        Me.cmd3.TabIndex = 15
        Me.cmd3.Text = "&Edit"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'cmd6
        '
        Me.cmd6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd6.Location = New System.Drawing.Point(354, 142)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(115, 25)
        Me.cmd6.TabIndex = 16
        Me.cmd6.Text = "&Delete"
        Me.cmd6.UseVisualStyleBackColor = True
        '
        'lblSource
        '
        Me.lblSource.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSource.Location = New System.Drawing.Point(758, 412)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(100, 19)
        Me.lblSource.TabIndex = 621
        Me.lblSource.Visible = False
        '
        'lblLocation
        '
        Me.lblLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLocation.Location = New System.Drawing.Point(758, 394)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(100, 19)
        Me.lblLocation.TabIndex = 620
        Me.lblLocation.Text = "Location"
        Me.lblLocation.Visible = False
        '
        'chkOption
        '
        Me.chkOption.AutoSize = True
        Me.chkOption.Location = New System.Drawing.Point(758, 371)
        Me.chkOption.Name = "chkOption"
        Me.chkOption.Size = New System.Drawing.Size(50, 17)
        Me.chkOption.TabIndex = 648
        Me.chkOption.Text = "Load"
        Me.chkOption.UseVisualStyleBackColor = True
        Me.chkOption.Visible = False
        '
        'cmd4
        '
        Me.cmd4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd4.Location = New System.Drawing.Point(354, 271)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(115, 25)
        Me.cmd4.TabIndex = 10
        Me.cmd4.Text = "&Cancel"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'cmd5
        '
        Me.cmd5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd5.Location = New System.Drawing.Point(354, 302)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(115, 25)
        Me.cmd5.TabIndex = 11
        Me.cmd5.Text = "S&ave"
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'pan0
        '
        Me.pan0.Location = New System.Drawing.Point(357, 172)
        Me.pan0.Name = "pan0"
        Me.pan0.Size = New System.Drawing.Size(30, 20)
        Me.pan0.TabIndex = 1
        '
        'lkpInfo0
        '
        Me.lkpInfo0.ForeColor = System.Drawing.Color.Blue
        Me.lkpInfo0.Location = New System.Drawing.Point(189, 323)
        Me.lkpInfo0.Name = "lkpInfo0"
        Me.lkpInfo0.Size = New System.Drawing.Size(152, 15)
        Me.lkpInfo0.TabIndex = 620
        Me.lkpInfo0.Visible = False
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(95, 272)
        Me.txt0.MaxLength = 3
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(67, 20)
        Me.txt0.TabIndex = 1
        Me.txt0.Tag = "211Z"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(1, 344)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(29, 13)
        Me.lbl3.TabIndex = 6
        Me.lbl3.Text = "&Unit:"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(1, 298)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(28, 13)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "&Text"
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(95, 341)
        Me.txt3.MaxLength = 20
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(249, 20)
        Me.txt3.TabIndex = 7
        Me.txt3.Tag = "599"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(1, 324)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(25, 13)
        Me.lbl2.TabIndex = 4
        Me.lbl2.Text = "&ISO"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(1, 277)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(52, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "Cu&rrency:"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(1, 367)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(39, 13)
        Me.lbl4.TabIndex = 8
        Me.lbl4.Text = "&Format"
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(165, 318)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 618
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(95, 295)
        Me.txt1.MaxLength = 30
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(249, 20)
        Me.txt1.TabIndex = 3
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(95, 364)
        Me.txt4.MaxLength = 9
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(67, 20)
        Me.txt4.TabIndex = 9
        Me.txt4.Tag = "11"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(95, 318)
        Me.txt2.MaxLength = 3
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(67, 20)
        Me.txt2.TabIndex = 5
        Me.txt2.Tag = "211Z"
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(165, 364)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 619
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'frmCurrencies
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(471, 385)
        Me.Controls.Add(Me.lkpInfo0)
        Me.Controls.Add(Me.pan0)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.chkOption)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.cmd6)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lblSource)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.lkp0)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.FormNum)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.lkp1)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.grd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCurrencies"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Currencies"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents chkOption As System.Windows.Forms.CheckBox
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents pan0 As System.Windows.Forms.Panel
    Friend WithEvents lkpInfo0 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lkp1 As System.Windows.Forms.Button
End Class
