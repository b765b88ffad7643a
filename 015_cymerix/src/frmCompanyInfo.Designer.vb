<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompanyInfo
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
        Me.FormNum = New System.Windows.Forms.Label
        Me.lbl0 = New System.Windows.Forms.Label
        Me.info0 = New System.Windows.Forms.Label
        Me.info1 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.info3 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.info2 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.info6 = New System.Windows.Forms.Label
        Me.lbl6 = New System.Windows.Forms.Label
        Me.info5 = New System.Windows.Forms.Label
        Me.lbl5 = New System.Windows.Forms.Label
        Me.info4A = New System.Windows.Forms.Label
        Me.info4 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.info13 = New System.Windows.Forms.Label
        Me.lbl13 = New System.Windows.Forms.Label
        Me.info12 = New System.Windows.Forms.Label
        Me.lbl12 = New System.Windows.Forms.Label
        Me.info11 = New System.Windows.Forms.Label
        Me.lbl11 = New System.Windows.Forms.Label
        Me.info10 = New System.Windows.Forms.Label
        Me.lbl10 = New System.Windows.Forms.Label
        Me.info9 = New System.Windows.Forms.Label
        Me.lbl9 = New System.Windows.Forms.Label
        Me.info8 = New System.Windows.Forms.Label
        Me.lbl8 = New System.Windows.Forms.Label
        Me.info7 = New System.Windows.Forms.Label
        Me.lbl7 = New System.Windows.Forms.Label
        Me.cmd0 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'FormNum
        '
        Me.FormNum.AutoSize = True
        Me.FormNum.BackColor = System.Drawing.Color.Transparent
        Me.FormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormNum.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.FormNum.Location = New System.Drawing.Point(268, -3)
        Me.FormNum.Name = "FormNum"
        Me.FormNum.Size = New System.Drawing.Size(91, 14)
        Me.FormNum.TabIndex = 45
        Me.FormNum.Text = "31.05.01.000"
        '
        'lbl0
        '
        Me.lbl0.Location = New System.Drawing.Point(1, 14)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(100, 17)
        Me.lbl0.TabIndex = 46
        Me.lbl0.Text = "Company Name:"
        Me.lbl0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'info0
        '
        Me.info0.AutoSize = True
        Me.info0.ForeColor = System.Drawing.Color.Blue
        Me.info0.Location = New System.Drawing.Point(107, 14)
        Me.info0.Name = "info0"
        Me.info0.Size = New System.Drawing.Size(60, 13)
        Me.info0.TabIndex = 47
        Me.info0.Text = "Description"
        '
        'info1
        '
        Me.info1.AutoSize = True
        Me.info1.Location = New System.Drawing.Point(107, 32)
        Me.info1.Name = "info1"
        Me.info1.Size = New System.Drawing.Size(60, 13)
        Me.info1.TabIndex = 49
        Me.info1.Text = "Description"
        '
        'lbl1
        '
        Me.lbl1.Location = New System.Drawing.Point(1, 32)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(100, 17)
        Me.lbl1.TabIndex = 48
        Me.lbl1.Text = "Address 1:"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'info3
        '
        Me.info3.AutoSize = True
        Me.info3.Location = New System.Drawing.Point(107, 69)
        Me.info3.Name = "info3"
        Me.info3.Size = New System.Drawing.Size(60, 13)
        Me.info3.TabIndex = 53
        Me.info3.Text = "Description"
        '
        'lbl3
        '
        Me.lbl3.Location = New System.Drawing.Point(1, 69)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(100, 17)
        Me.lbl3.TabIndex = 52
        Me.lbl3.Text = "Address 3:"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'info2
        '
        Me.info2.AutoSize = True
        Me.info2.Location = New System.Drawing.Point(107, 51)
        Me.info2.Name = "info2"
        Me.info2.Size = New System.Drawing.Size(60, 13)
        Me.info2.TabIndex = 51
        Me.info2.Text = "Description"
        '
        'lbl2
        '
        Me.lbl2.Location = New System.Drawing.Point(1, 51)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(100, 17)
        Me.lbl2.TabIndex = 50
        Me.lbl2.Text = "Address 2:"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'info6
        '
        Me.info6.AutoSize = True
        Me.info6.Location = New System.Drawing.Point(107, 139)
        Me.info6.Name = "info6"
        Me.info6.Size = New System.Drawing.Size(60, 13)
        Me.info6.TabIndex = 61
        Me.info6.Text = "Description"
        '
        'lbl6
        '
        Me.lbl6.Location = New System.Drawing.Point(1, 139)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(100, 17)
        Me.lbl6.TabIndex = 60
        Me.lbl6.Text = "Fax Nr:"
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'info5
        '
        Me.info5.AutoSize = True
        Me.info5.Location = New System.Drawing.Point(107, 121)
        Me.info5.Name = "info5"
        Me.info5.Size = New System.Drawing.Size(60, 13)
        Me.info5.TabIndex = 59
        Me.info5.Text = "Description"
        '
        'lbl5
        '
        Me.lbl5.Location = New System.Drawing.Point(1, 121)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(100, 17)
        Me.lbl5.TabIndex = 58
        Me.lbl5.Text = "Telephone Nr:"
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'info4A
        '
        Me.info4A.AutoSize = True
        Me.info4A.Location = New System.Drawing.Point(107, 104)
        Me.info4A.Name = "info4A"
        Me.info4A.Size = New System.Drawing.Size(60, 13)
        Me.info4A.TabIndex = 57
        Me.info4A.Text = "Description"
        '
        'info4
        '
        Me.info4.AutoSize = True
        Me.info4.Location = New System.Drawing.Point(107, 86)
        Me.info4.Name = "info4"
        Me.info4.Size = New System.Drawing.Size(60, 13)
        Me.info4.TabIndex = 55
        Me.info4.Text = "Description"
        '
        'lbl4
        '
        Me.lbl4.Location = New System.Drawing.Point(1, 86)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(100, 17)
        Me.lbl4.TabIndex = 54
        Me.lbl4.Text = "Address 4:"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'info13
        '
        Me.info13.AutoSize = True
        Me.info13.Location = New System.Drawing.Point(107, 260)
        Me.info13.Name = "info13"
        Me.info13.Size = New System.Drawing.Size(60, 13)
        Me.info13.TabIndex = 75
        Me.info13.Text = "Description"
        '
        'lbl13
        '
        Me.lbl13.Location = New System.Drawing.Point(1, 260)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(100, 17)
        Me.lbl13.TabIndex = 74
        Me.lbl13.Text = "Comment 4:"
        Me.lbl13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'info12
        '
        Me.info12.AutoSize = True
        Me.info12.Location = New System.Drawing.Point(107, 242)
        Me.info12.Name = "info12"
        Me.info12.Size = New System.Drawing.Size(60, 13)
        Me.info12.TabIndex = 73
        Me.info12.Text = "Description"
        '
        'lbl12
        '
        Me.lbl12.Location = New System.Drawing.Point(1, 242)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(100, 17)
        Me.lbl12.TabIndex = 72
        Me.lbl12.Text = "Comment 3:"
        Me.lbl12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'info11
        '
        Me.info11.AutoSize = True
        Me.info11.Location = New System.Drawing.Point(107, 225)
        Me.info11.Name = "info11"
        Me.info11.Size = New System.Drawing.Size(60, 13)
        Me.info11.TabIndex = 71
        Me.info11.Text = "Description"
        '
        'lbl11
        '
        Me.lbl11.Location = New System.Drawing.Point(1, 225)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(100, 17)
        Me.lbl11.TabIndex = 70
        Me.lbl11.Text = "Comment 2:"
        Me.lbl11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'info10
        '
        Me.info10.AutoSize = True
        Me.info10.Location = New System.Drawing.Point(107, 207)
        Me.info10.Name = "info10"
        Me.info10.Size = New System.Drawing.Size(60, 13)
        Me.info10.TabIndex = 69
        Me.info10.Text = "Description"
        '
        'lbl10
        '
        Me.lbl10.Location = New System.Drawing.Point(1, 207)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(100, 17)
        Me.lbl10.TabIndex = 68
        Me.lbl10.Text = "Comment 1:"
        Me.lbl10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'info9
        '
        Me.info9.AutoSize = True
        Me.info9.Location = New System.Drawing.Point(107, 190)
        Me.info9.Name = "info9"
        Me.info9.Size = New System.Drawing.Size(60, 13)
        Me.info9.TabIndex = 67
        Me.info9.Text = "Description"
        '
        'lbl9
        '
        Me.lbl9.Location = New System.Drawing.Point(1, 190)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(100, 17)
        Me.lbl9.TabIndex = 66
        Me.lbl9.Text = "Pager Nr:"
        Me.lbl9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'info8
        '
        Me.info8.AutoSize = True
        Me.info8.Location = New System.Drawing.Point(107, 172)
        Me.info8.Name = "info8"
        Me.info8.Size = New System.Drawing.Size(60, 13)
        Me.info8.TabIndex = 65
        Me.info8.Text = "Description"
        '
        'lbl8
        '
        Me.lbl8.Location = New System.Drawing.Point(1, 172)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(100, 17)
        Me.lbl8.TabIndex = 64
        Me.lbl8.Text = "Cell-Phone Nr:"
        Me.lbl8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'info7
        '
        Me.info7.AutoSize = True
        Me.info7.Location = New System.Drawing.Point(107, 155)
        Me.info7.Name = "info7"
        Me.info7.Size = New System.Drawing.Size(60, 13)
        Me.info7.TabIndex = 63
        Me.info7.Text = "Description"
        '
        'lbl7
        '
        Me.lbl7.Location = New System.Drawing.Point(1, 155)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(100, 17)
        Me.lbl7.TabIndex = 62
        Me.lbl7.Text = "Telex Nr:"
        Me.lbl7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmd0
        '
        Me.cmd0.BackColor = System.Drawing.SystemColors.Control
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(232, 295)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 26)
        Me.cmd0.TabIndex = 76
        Me.cmd0.Text = "OK"
        Me.cmd0.UseVisualStyleBackColor = False
        '
        'frmCompanyInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(359, 333)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.info13)
        Me.Controls.Add(Me.lbl13)
        Me.Controls.Add(Me.info12)
        Me.Controls.Add(Me.lbl12)
        Me.Controls.Add(Me.info11)
        Me.Controls.Add(Me.lbl11)
        Me.Controls.Add(Me.info10)
        Me.Controls.Add(Me.lbl10)
        Me.Controls.Add(Me.info9)
        Me.Controls.Add(Me.lbl9)
        Me.Controls.Add(Me.info8)
        Me.Controls.Add(Me.lbl8)
        Me.Controls.Add(Me.info7)
        Me.Controls.Add(Me.lbl7)
        Me.Controls.Add(Me.info6)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.info5)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.info4A)
        Me.Controls.Add(Me.info4)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.info3)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.info2)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.info1)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.info0)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.FormNum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmCompanyInfo"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Company Information"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FormNum As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents info0 As System.Windows.Forms.Label
    Friend WithEvents info1 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents info3 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents info2 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents info6 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents info5 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents info4A As System.Windows.Forms.Label
    Friend WithEvents info4 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents info13 As System.Windows.Forms.Label
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents info12 As System.Windows.Forms.Label
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents info11 As System.Windows.Forms.Label
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents info10 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents info9 As System.Windows.Forms.Label
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents info8 As System.Windows.Forms.Label
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents info7 As System.Windows.Forms.Label
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents cmd0 As System.Windows.Forms.Button
End Class
