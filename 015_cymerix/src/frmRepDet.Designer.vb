<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRepDet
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
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.FormNum = New System.Windows.Forms.Label
        Me.cmd3 = New System.Windows.Forms.Button
        Me.cmd2 = New System.Windows.Forms.Button
        Me.cmd4 = New System.Windows.Forms.Button
        Me.lbl0 = New System.Windows.Forms.Label
        Me.cbo1 = New System.Windows.Forms.ComboBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.lbl6 = New System.Windows.Forms.Label
        Me.grp = New System.Windows.Forms.GroupBox
        Me.lblName1 = New System.Windows.Forms.Label
        Me.lblName0 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl5 = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.cbo2 = New System.Windows.Forms.ComboBox
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(534, 46)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 11
        Me.cmd1.Text = "S&ave"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(534, 15)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 10
        Me.cmd0.Text = "&Close"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'FormNum
        '
        Me.FormNum.AutoSize = True
        Me.FormNum.BackColor = System.Drawing.Color.Transparent
        Me.FormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormNum.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.FormNum.Location = New System.Drawing.Point(558, -2)
        Me.FormNum.Name = "FormNum"
        Me.FormNum.Size = New System.Drawing.Size(91, 14)
        Me.FormNum.TabIndex = 40
        Me.FormNum.Text = "31.90.00.001"
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(534, 130)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(115, 25)
        Me.cmd3.TabIndex = 13
        Me.cmd3.Text = "&Edit Report..."
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(534, 87)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(115, 25)
        Me.cmd2.TabIndex = 12
        Me.cmd2.Text = "Bro&wse..."
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.Location = New System.Drawing.Point(534, 173)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(115, 25)
        Me.cmd4.TabIndex = 14
        Me.cmd4.Text = "&Set as Default"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(24, 21)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(37, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "&Type :"
        '
        'cbo1
        '
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(142, 18)
        Me.cbo1.MaxLength = 50
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(301, 21)
        Me.cbo1.TabIndex = 1
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(24, 48)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(41, 13)
        Me.lbl1.TabIndex = 2
        Me.lbl1.Text = "&Name :"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(142, 45)
        Me.txt0.MaxLength = 30
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(282, 20)
        Me.txt0.TabIndex = 3
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(24, 74)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(77, 13)
        Me.lbl2.TabIndex = 4
        Me.lbl2.Text = "&No. of Copies :"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(142, 71)
        Me.txt2.MaxLength = 5
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(52, 20)
        Me.txt2.TabIndex = 5
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(27, 97)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(137, 17)
        Me.chk0.TabIndex = 6
        Me.chk0.Text = "&Use as Selected Printer"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.ForeColor = System.Drawing.Color.Red
        Me.lbl6.Location = New System.Drawing.Point(453, 48)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(41, 13)
        Me.lbl6.TabIndex = 51
        Me.lbl6.Text = "Default"
        Me.lbl6.Visible = False
        '
        'grp
        '
        Me.grp.Controls.Add(Me.lblName1)
        Me.grp.Controls.Add(Me.lblName0)
        Me.grp.Controls.Add(Me.lbl4)
        Me.grp.Controls.Add(Me.lbl3)
        Me.grp.Location = New System.Drawing.Point(27, 120)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(501, 89)
        Me.grp.TabIndex = 7
        Me.grp.TabStop = False
        Me.grp.Text = "&Report File"
        '
        'lblName1
        '
        Me.lblName1.AutoSize = True
        Me.lblName1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblName1.Location = New System.Drawing.Point(99, 55)
        Me.lblName1.Name = "lblName1"
        Me.lblName1.Size = New System.Drawing.Size(0, 13)
        Me.lblName1.TabIndex = 3
        '
        'lblName0
        '
        Me.lblName0.AutoSize = True
        Me.lblName0.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblName0.Location = New System.Drawing.Point(99, 28)
        Me.lblName0.Name = "lblName0"
        Me.lblName0.Size = New System.Drawing.Size(0, 13)
        Me.lblName0.TabIndex = 1
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(7, 55)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(55, 13)
        Me.lbl4.TabIndex = 2
        Me.lbl4.Text = "Filename :"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(7, 28)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(35, 13)
        Me.lbl3.TabIndex = 0
        Me.lbl3.Text = "Path :"
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(24, 237)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(49, 13)
        Me.lbl5.TabIndex = 8
        Me.lbl5.Text = "&Remarks"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(142, 234)
        Me.txt1.MaxLength = 50
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(386, 20)
        Me.txt1.TabIndex = 9
        '
        'cbo2
        '
        Me.cbo2.FormattingEnabled = True
        Me.cbo2.Location = New System.Drawing.Point(553, 233)
        Me.cbo2.Name = "cbo2"
        Me.cbo2.Size = New System.Drawing.Size(96, 21)
        Me.cbo2.TabIndex = 56
        Me.cbo2.Visible = False
        '
        'frmRepDet
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(661, 285)
        Me.Controls.Add(Me.cbo2)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.chk0)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.cbo1)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.FormNum)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRepDet"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Name Details"
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents FormNum As System.Windows.Forms.Label
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents lblName1 As System.Windows.Forms.Label
    Friend WithEvents lblName0 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents cbo2 As System.Windows.Forms.ComboBox
End Class
