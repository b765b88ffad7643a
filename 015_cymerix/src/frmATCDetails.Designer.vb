<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmATCDetails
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
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.pnl0 = New System.Windows.Forms.Panel
        Me.lkpInfo0 = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lkp1 = New System.Windows.Forms.Button
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.lkp0 = New System.Windows.Forms.Button
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.lbl0 = New System.Windows.Forms.Label
        Me.pnl1 = New System.Windows.Forms.Panel
        Me.txt6 = New System.Windows.Forms.TextBox
        Me.txt8 = New System.Windows.Forms.TextBox
        Me.txt7 = New System.Windows.Forms.TextBox
        Me.lbl6 = New System.Windows.Forms.Label
        Me.lbl8 = New System.Windows.Forms.Label
        Me.lbl7 = New System.Windows.Forms.Label
        Me.lkpInfo1 = New System.Windows.Forms.Label
        Me.pnl0.SuspendLayout()
        Me.pnl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(452, 24)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(109, 25)
        Me.cmd0.TabIndex = 2
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(452, 52)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(109, 25)
        Me.cmd1.TabIndex = 3
        Me.cmd1.Text = "S&ave"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'lblFormNum
        '
        Me.lblFormNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(481, 3)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 894
        Me.lblFormNum.Text = "7.82.02.000"
        '
        'pnl0
        '
        Me.pnl0.Controls.Add(Me.lkpInfo1)
        Me.pnl0.Controls.Add(Me.lkpInfo0)
        Me.pnl0.Controls.Add(Me.txt1)
        Me.pnl0.Controls.Add(Me.txt4)
        Me.pnl0.Controls.Add(Me.lbl4)
        Me.pnl0.Controls.Add(Me.lkp1)
        Me.pnl0.Controls.Add(Me.txt3)
        Me.pnl0.Controls.Add(Me.lbl2)
        Me.pnl0.Controls.Add(Me.txt2)
        Me.pnl0.Controls.Add(Me.lkp0)
        Me.pnl0.Controls.Add(Me.txt5)
        Me.pnl0.Controls.Add(Me.lbl1)
        Me.pnl0.Controls.Add(Me.lbl3)
        Me.pnl0.Controls.Add(Me.txt0)
        Me.pnl0.Controls.Add(Me.lbl5)
        Me.pnl0.Controls.Add(Me.lbl0)
        Me.pnl0.Location = New System.Drawing.Point(8, 13)
        Me.pnl0.Name = "pnl0"
        Me.pnl0.Size = New System.Drawing.Size(438, 216)
        Me.pnl0.TabIndex = 0
        '
        'lkpInfo0
        '
        Me.lkpInfo0.AutoSize = True
        Me.lkpInfo0.Location = New System.Drawing.Point(216, 89)
        Me.lkpInfo0.Name = "lkpInfo0"
        Me.lkpInfo0.Size = New System.Drawing.Size(0, 13)
        Me.lkpInfo0.TabIndex = 969
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(98, 35)
        Me.txt1.MaxLength = 4
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(91, 20)
        Me.txt1.TabIndex = 1
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(98, 110)
        Me.txt4.MaxLength = 50
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(333, 20)
        Me.txt4.TabIndex = 4
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(13, 114)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(76, 13)
        Me.lbl4.TabIndex = 967
        Me.lbl4.Text = "History Rates :"
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(189, 85)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 966
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(98, 85)
        Me.txt3.MaxLength = 10
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(91, 20)
        Me.txt3.TabIndex = 3
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(13, 64)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(57, 13)
        Me.lbl2.TabIndex = 897
        Me.lbl2.Text = "Tax Rate :"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(98, 60)
        Me.txt2.MaxLength = 5
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(91, 20)
        Me.txt2.TabIndex = 2
        Me.txt2.Tag = "522"
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(189, 35)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 963
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(98, 152)
        Me.txt5.MaxLength = 250
        Me.txt5.Multiline = True
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(333, 60)
        Me.txt5.TabIndex = 5
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(13, 39)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(86, 13)
        Me.lbl1.TabIndex = 863
        Me.lbl1.Text = "Tax Type Code :"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(13, 89)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(50, 13)
        Me.lbl3.TabIndex = 857
        Me.lbl3.Text = "Account:"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(98, 10)
        Me.txt0.MaxLength = 10
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(91, 20)
        Me.txt0.TabIndex = 0
        Me.txt0.Tag = ""
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(13, 137)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(138, 13)
        Me.lbl5.TabIndex = 855
        Me.lbl5.Text = "Nature of Income Payments"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(13, 14)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(34, 13)
        Me.lbl0.TabIndex = 853
        Me.lbl0.Text = "ATC :"
        '
        'pnl1
        '
        Me.pnl1.Controls.Add(Me.txt6)
        Me.pnl1.Controls.Add(Me.txt8)
        Me.pnl1.Controls.Add(Me.txt7)
        Me.pnl1.Controls.Add(Me.lbl6)
        Me.pnl1.Controls.Add(Me.lbl8)
        Me.pnl1.Controls.Add(Me.lbl7)
        Me.pnl1.Location = New System.Drawing.Point(8, 13)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(438, 127)
        Me.pnl1.TabIndex = 1
        '
        'txt6
        '
        Me.txt6.Location = New System.Drawing.Point(98, 6)
        Me.txt6.MaxLength = 4
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(91, 20)
        Me.txt6.TabIndex = 0
        Me.txt6.Tag = ""
        '
        'txt8
        '
        Me.txt8.Location = New System.Drawing.Point(98, 58)
        Me.txt8.MaxLength = 250
        Me.txt8.Multiline = True
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(333, 60)
        Me.txt8.TabIndex = 2
        '
        'txt7
        '
        Me.txt7.Location = New System.Drawing.Point(98, 32)
        Me.txt7.MaxLength = 10
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(91, 20)
        Me.txt7.TabIndex = 1
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(13, 10)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(86, 13)
        Me.lbl6.TabIndex = 970
        Me.lbl6.Text = "Tax Type Code :"
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(13, 58)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(67, 13)
        Me.lbl8.TabIndex = 969
        Me.lbl8.Text = "Type of Tax:"
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(13, 36)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(34, 13)
        Me.lbl7.TabIndex = 968
        Me.lbl7.Text = "ATC :"
        '
        'lkpInfo1
        '
        Me.lkpInfo1.AutoSize = True
        Me.lkpInfo1.Location = New System.Drawing.Point(216, 39)
        Me.lkpInfo1.Name = "lkpInfo1"
        Me.lkpInfo1.Size = New System.Drawing.Size(0, 13)
        Me.lkpInfo1.TabIndex = 970
        '
        'frmATCDetails
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(569, 233)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnl0)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.pnl1)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.lblFormNum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmATCDetails"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ATC Details"
        Me.pnl0.ResumeLayout(False)
        Me.pnl0.PerformLayout()
        Me.pnl1.ResumeLayout(False)
        Me.pnl1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents pnl0 As System.Windows.Forms.Panel
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents pnl1 As System.Windows.Forms.Panel
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents lkpInfo0 As System.Windows.Forms.Label
    Friend WithEvents lkpInfo1 As System.Windows.Forms.Label
End Class
