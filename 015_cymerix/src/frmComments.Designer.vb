<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComments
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
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.chk7 = New System.Windows.Forms.CheckBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.txt10 = New System.Windows.Forms.TextBox
        Me.txt11 = New System.Windows.Forms.TextBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.chk6 = New System.Windows.Forms.CheckBox
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.cmd2 = New System.Windows.Forms.Button
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(429, 2)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 813
        Me.lblFormNum.Text = "7.80.03.002"
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(383, 52)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(130, 25)
        Me.cmd1.TabIndex = 13
        Me.cmd1.Text = "OK"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(383, 23)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(130, 25)
        Me.cmd0.TabIndex = 12
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.Location = New System.Drawing.Point(217, 176)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(109, 17)
        Me.chk5.TabIndex = 11
        Me.chk5.Text = "Fixed Cost Object"
        Me.chk5.UseVisualStyleBackColor = True
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.Location = New System.Drawing.Point(217, 154)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(127, 17)
        Me.chk4.TabIndex = 10
        Me.chk4.Text = "Cost Object Required"
        Me.chk4.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Location = New System.Drawing.Point(217, 131)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(137, 17)
        Me.chk3.TabIndex = 9
        Me.chk3.Text = "Don't Allow Cost Object"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'cbo0
        '
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(133, 12)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(86, 21)
        Me.cbo0.TabIndex = 0
        '
        'chk7
        '
        Me.chk7.AutoSize = True
        Me.chk7.Checked = True
        Me.chk7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk7.Location = New System.Drawing.Point(228, 14)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(82, 17)
        Me.chk7.TabIndex = 926
        Me.chk7.Text = "CheckSave"
        Me.chk7.UseVisualStyleBackColor = True
        Me.chk7.Visible = False
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(12, 14)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(116, 13)
        Me.lbl0.TabIndex = 927
        Me.lbl0.Text = "Default Booking group:"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(133, 50)
        Me.txt0.MaxLength = 30
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(236, 20)
        Me.txt0.TabIndex = 2
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(133, 76)
        Me.txt1.MaxLength = 30
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(236, 20)
        Me.txt1.TabIndex = 4
        '
        'txt10
        '
        Me.txt10.Location = New System.Drawing.Point(16, 50)
        Me.txt10.MaxLength = 30
        Me.txt10.Name = "txt10"
        Me.txt10.Size = New System.Drawing.Size(106, 20)
        Me.txt10.TabIndex = 1
        Me.txt10.Visible = False
        '
        'txt11
        '
        Me.txt11.Location = New System.Drawing.Point(16, 76)
        Me.txt11.MaxLength = 30
        Me.txt11.Name = "txt11"
        Me.txt11.Size = New System.Drawing.Size(106, 20)
        Me.txt11.TabIndex = 3
        Me.txt11.Visible = False
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(12, 154)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(127, 17)
        Me.chk1.TabIndex = 7
        Me.chk1.Text = "Cost Center Required"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(12, 131)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(137, 17)
        Me.chk0.TabIndex = 6
        Me.chk0.Text = "Don't Allow Cost Center"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'chk6
        '
        Me.chk6.AutoSize = True
        Me.chk6.Location = New System.Drawing.Point(12, 108)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(235, 17)
        Me.chk6.TabIndex = 5
        Me.chk6.Text = "Don't print this account if the balance is zero"
        Me.chk6.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(12, 176)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(109, 17)
        Me.chk2.TabIndex = 8
        Me.chk2.Text = "Fixed Cost Center"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Enabled = False
        Me.cmd2.Location = New System.Drawing.Point(383, 81)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(130, 25)
        Me.cmd2.TabIndex = 936
        Me.cmd2.Text = "&Save Labels"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(12, 53)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(66, 13)
        Me.lbl1.TabIndex = 937
        Me.lbl1.Text = "Comment &1 :"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(12, 79)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(66, 13)
        Me.lbl2.TabIndex = 938
        Me.lbl2.Text = "Comment &2 :"
        '
        'frmComments
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(517, 200)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.chk2)
        Me.Controls.Add(Me.chk1)
        Me.Controls.Add(Me.chk0)
        Me.Controls.Add(Me.chk6)
        Me.Controls.Add(Me.txt11)
        Me.Controls.Add(Me.txt10)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.chk7)
        Me.Controls.Add(Me.chk5)
        Me.Controls.Add(Me.chk4)
        Me.Controls.Add(Me.chk3)
        Me.Controls.Add(Me.cbo0)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lbl0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmComments"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "More Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents chk7 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents txt10 As System.Windows.Forms.TextBox
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
End Class
