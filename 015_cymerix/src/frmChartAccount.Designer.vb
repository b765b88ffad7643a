<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChartAccount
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
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lblNr = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.cmd2 = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.cmd3 = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.lbl5 = New System.Windows.Forms.Label
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.cmd4 = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.cmd5 = New System.Windows.Forms.Button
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
        Me.lblFormNum.Text = "7.80.03.005"
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(349, 24)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(124, 25)
        Me.cmd0.TabIndex = 19
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Enabled = False
        Me.cmd1.Location = New System.Drawing.Point(349, 56)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(124, 25)
        Me.cmd1.TabIndex = 18
        Me.cmd1.Text = "S&ave"
        Me.cmd1.UseVisualStyleBackColor = True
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
        'lblNr
        '
        Me.lblNr.AutoSize = True
        Me.lblNr.Location = New System.Drawing.Point(101, 10)
        Me.lblNr.Name = "lblNr"
        Me.lblNr.Size = New System.Drawing.Size(60, 13)
        Me.lblNr.TabIndex = 913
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
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(101, 33)
        Me.txt0.MaxLength = 10
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(102, 20)
        Me.txt0.TabIndex = 0
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(9, 63)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(63, 13)
        Me.lbl2.TabIndex = 915
        Me.lbl2.Text = "&Description:"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(101, 59)
        Me.txt1.MaxLength = 50
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(236, 20)
        Me.txt1.TabIndex = 1
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(9, 89)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(57, 13)
        Me.lbl3.TabIndex = 916
        Me.lbl3.Text = "&VAT Code:"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(101, 85)
        Me.txt2.MaxLength = 4
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(60, 20)
        Me.txt2.TabIndex = 2
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(165, 84)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(24, 22)
        Me.cmd2.TabIndex = 3
        Me.cmd2.Text = "..."
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(195, 89)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(150, 13)
        Me.Label12.TabIndex = 917
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(9, 115)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(65, 13)
        Me.lbl4.TabIndex = 918
        Me.lbl4.Text = "Cost &Center:"
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(101, 111)
        Me.txt3.MaxLength = 10
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(102, 20)
        Me.txt3.TabIndex = 4
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(207, 110)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(24, 22)
        Me.cmd3.TabIndex = 5
        Me.cmd3.Text = "..."
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(237, 115)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(108, 13)
        Me.Label13.TabIndex = 919
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(9, 141)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(65, 13)
        Me.lbl5.TabIndex = 920
        Me.lbl5.Text = "Cost O&bject:"
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(101, 137)
        Me.txt4.MaxLength = 10
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(102, 20)
        Me.txt4.TabIndex = 6
        '
        'cmd4
        '
        Me.cmd4.Location = New System.Drawing.Point(207, 136)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(24, 22)
        Me.cmd4.TabIndex = 7
        Me.cmd4.Text = "..."
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(237, 141)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(108, 13)
        Me.Label14.TabIndex = 921
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(12, 168)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(136, 17)
        Me.chk0.TabIndex = 8
        Me.chk0.Text = "&Turnover calculation"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(12, 191)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(104, 17)
        Me.chk1.TabIndex = 9
        Me.chk1.Text = "&Pre cost center"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'cmd5
        '
        Me.cmd5.Location = New System.Drawing.Point(349, 186)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(124, 25)
        Me.cmd5.TabIndex = 17
        Me.cmd5.Text = "Cost &Sharing"
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'frmChartAccount
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(477, 352)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lbl6, Me.cbo0, Me.chk2, Me.lbl7, Me.txt5, Me.lbl8, Me.txt6, Me.lbl9, Me.txt7, Me.lbl10, Me.dtp0, Me.chk3})
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.cmd6)
        Me.Controls.Add(Me.cmd7)
        Me.Controls.Add(Me.chk1)
        Me.Controls.Add(Me.chk0)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lblNr)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.lblFormNum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChartAccount"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Chart Account"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lblNr As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents cmd6 As New System.Windows.Forms.Button With {.Name = "cmd6", .Text = "&Budget", .Location = New System.Drawing.Point(349, 120), .Size = New System.Drawing.Size(124, 25)}
    ' The foreign currency, the settlement account of its translation and the depreciation of the
    ' account.
    Friend WithEvents lbl6 As New System.Windows.Forms.Label With {.Name = "lbl6", .Text = "C&urrency:", .AutoSize = True, .Location = New System.Drawing.Point(9, 221)}
    Friend WithEvents cbo0 As New System.Windows.Forms.ComboBox With {.Name = "cbo0", .MaxLength = 3, .Location = New System.Drawing.Point(101, 217), .Size = New System.Drawing.Size(60, 21), .TabIndex = 10}
    Friend WithEvents chk2 As New System.Windows.Forms.CheckBox With {.Name = "chk2", .Text = "Allow &FC", .AutoSize = True, .Location = New System.Drawing.Point(195, 219), .TabIndex = 11}
    Friend WithEvents lbl7 As New System.Windows.Forms.Label With {.Name = "lbl7", .Text = "Sett&lement Acc.:", .AutoSize = True, .Location = New System.Drawing.Point(9, 248)}
    Friend WithEvents txt5 As New System.Windows.Forms.TextBox With {.Name = "txt5", .MaxLength = 10, .Location = New System.Drawing.Point(101, 244), .Size = New System.Drawing.Size(102, 20), .TabIndex = 12}
    Friend WithEvents lbl8 As New System.Windows.Forms.Label With {.Name = "lbl8", .Text = "Depr. &Rate %:", .AutoSize = True, .Location = New System.Drawing.Point(9, 274)}
    Friend WithEvents txt6 As New System.Windows.Forms.TextBox With {.Name = "txt6", .Location = New System.Drawing.Point(101, 270), .Size = New System.Drawing.Size(60, 20), .TabIndex = 13}
    Friend WithEvents lbl9 As New System.Windows.Forms.Label With {.Name = "lbl9", .Text = "Depr. Accou&nt:", .AutoSize = True, .Location = New System.Drawing.Point(9, 300)}
    Friend WithEvents txt7 As New System.Windows.Forms.TextBox With {.Name = "txt7", .MaxLength = 10, .Location = New System.Drawing.Point(101, 296), .Size = New System.Drawing.Size(102, 20), .TabIndex = 14}
    ' Transient accounts are those the transient clearing lists; no booking is taken on or before the
    ' locked until date, and an account with the date unticked is not locked. Both stand below the
    ' buttons, clear of the bottom edge that Mono cuts off.
    Friend WithEvents lbl10 As New System.Windows.Forms.Label With {.Name = "lbl10", .Text = "Loc&ked until:", .AutoSize = True, .Location = New System.Drawing.Point(349, 224)}
    Friend WithEvents dtp0 As New System.Windows.Forms.DateTimePicker With {.Name = "dtp0", .Format = System.Windows.Forms.DateTimePickerFormat.Short, .ShowCheckBox = True, .Checked = False, .Location = New System.Drawing.Point(349, 240), .Size = New System.Drawing.Size(124, 20), .TabIndex = 15}
    Friend WithEvents chk3 As New System.Windows.Forms.CheckBox With {.Name = "chk3", .Text = "Trans&ient", .AutoSize = True, .Location = New System.Drawing.Point(349, 268), .TabIndex = 16}
    Friend WithEvents cmd7 As New System.Windows.Forms.Button With {.Name = "cmd7", .Text = "&More Details", .Location = New System.Drawing.Point(349, 152), .Size = New System.Drawing.Size(124, 25)}
End Class
