<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptionsGL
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
        Me.tbc0 = New System.Windows.Forms.TabControl()
        Me.tbp0 = New System.Windows.Forms.TabPage()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.txt3 = New System.Windows.Forms.TextBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.chk0 = New System.Windows.Forms.CheckBox()
        Me.lblFormNum = New System.Windows.Forms.Label()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.tbc0.SuspendLayout()
        Me.tbp0.SuspendLayout()
        Me.grp0.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbc0
        '
        Me.tbc0.Controls.Add(Me.tbp0)
        Me.tbc0.ItemSize = New System.Drawing.Size(110, 22)
        Me.tbc0.Location = New System.Drawing.Point(5, 8)
        Me.tbc0.Name = "tbc0"
        Me.tbc0.SelectedIndex = 0
        Me.tbc0.Size = New System.Drawing.Size(572, 236)
        Me.tbc0.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tbc0.TabIndex = 830
        '
        'tbp0
        '
        Me.tbp0.BackColor = System.Drawing.Color.Transparent
        Me.tbp0.Controls.Add(Me.lbl2)
        Me.tbp0.Controls.Add(Me.txt1)
        Me.tbp0.Controls.Add(Me.lbl1)
        Me.tbp0.Controls.Add(Me.grp0)
        Me.tbp0.Controls.Add(Me.txt0)
        Me.tbp0.Controls.Add(Me.lbl0)
        Me.tbp0.Controls.Add(Me.chk0)
        Me.tbp0.Controls.Add(Me.lblFormNum)
        Me.tbp0.Location = New System.Drawing.Point(4, 26)
        Me.tbp0.Name = "tbp0"
        Me.tbp0.Padding = New System.Windows.Forms.Padding(3)
        Me.tbp0.Size = New System.Drawing.Size(564, 206)
        Me.tbp0.TabIndex = 0
        Me.tbp0.Text = "Options"
        Me.tbp0.UseVisualStyleBackColor = True
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(229, 22)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(87, 13)
        Me.lbl2.TabIndex = 832
        Me.lbl2.Text = "(from 10 to 1000)"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(143, 46)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(80, 20)
        Me.txt1.TabIndex = 830
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(15, 50)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(109, 13)
        Me.lbl1.TabIndex = 831
        Me.lbl1.Text = "&Voucher Starting No.:"
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.cmd2)
        Me.grp0.Controls.Add(Me.cmd3)
        Me.grp0.Controls.Add(Me.txt3)
        Me.grp0.Controls.Add(Me.lbl4)
        Me.grp0.Controls.Add(Me.txt2)
        Me.grp0.Controls.Add(Me.lbl3)
        Me.grp0.Location = New System.Drawing.Point(15, 105)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(533, 91)
        Me.grp0.TabIndex = 829
        Me.grp0.TabStop = False
        Me.grp0.Text = "RPT Path"
        '
        'cmd2
        '
        Me.cmd2.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmd2.Location = New System.Drawing.Point(400, 19)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(126, 25)
        Me.cmd2.TabIndex = 836
        Me.cmd2.Text = "&Browse"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cmd3.Location = New System.Drawing.Point(400, 50)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(126, 25)
        Me.cmd3.TabIndex = 837
        Me.cmd3.Text = "&Browse"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(106, 52)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(288, 20)
        Me.txt3.TabIndex = 834
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(13, 56)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(90, 13)
        Me.lbl4.TabIndex = 835
        Me.lbl4.Text = "M&odified Reports:"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(106, 21)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(288, 20)
        Me.txt2.TabIndex = 832
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(13, 25)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(33, 13)
        Me.lbl3.TabIndex = 833
        Me.lbl3.Text = "&Main:"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(143, 18)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(80, 20)
        Me.txt0.TabIndex = 827
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(15, 22)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(95, 13)
        Me.lbl0.TabIndex = 828
        Me.lbl0.Text = "&Records per page:"
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Checked = True
        Me.chk0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk0.Location = New System.Drawing.Point(15, 80)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(299, 17)
        Me.chk0.TabIndex = 826
        Me.chk0.Text = "Voucher Date as Booking Date for newly saved Vouchers"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(480, 3)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 825
        Me.lblFormNum.Text = "7.40.10.000"
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(451, 250)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(126, 25)
        Me.cmd1.TabIndex = 824
        Me.cmd1.Text = "&Cancel"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(319, 250)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(126, 25)
        Me.cmd0.TabIndex = 823
        Me.cmd0.Text = "OK"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'frmOptionsGL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 279)
        Me.ControlBox = False
        Me.Controls.Add(Me.tbc0)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.tbc0.ResumeLayout(False)
        Me.tbp0.ResumeLayout(False)
        Me.tbp0.PerformLayout()
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tbc0 As System.Windows.Forms.TabControl
    Friend WithEvents tbp0 As System.Windows.Forms.TabPage
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
End Class
