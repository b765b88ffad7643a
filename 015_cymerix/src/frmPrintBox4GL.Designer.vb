<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintBox4GL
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintBox4GL))
        Me.lbl5 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.msk1 = New System.Windows.Forms.MaskedTextBox
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.chk7 = New System.Windows.Forms.CheckBox
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.lkp0 = New System.Windows.Forms.Button
        Me.lkp1 = New System.Windows.Forms.Button
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.chk10 = New System.Windows.Forms.CheckBox
        Me.chk8 = New System.Windows.Forms.CheckBox
        Me.chk9 = New System.Windows.Forms.CheckBox
        Me.chk5 = New System.Windows.Forms.CheckBox
        Me.chk4 = New System.Windows.Forms.CheckBox
        Me.chk6 = New System.Windows.Forms.CheckBox
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lblOrderBy = New System.Windows.Forms.Label
        Me.lblBlankMask = New System.Windows.Forms.Label
        Me.lblTemplate = New System.Windows.Forms.Label
        Me.cmd3 = New System.Windows.Forms.Button
        Me.cmd5 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd4 = New System.Windows.Forms.Button
        Me.cmd2 = New System.Windows.Forms.Button
        Me.lkp3 = New System.Windows.Forms.Button
        Me.lkp2 = New System.Windows.Forms.Button
        Me.mskBlank = New System.Windows.Forms.MaskedTextBox
        Me.cmd6 = New System.Windows.Forms.Button
        Me.chk11 = New System.Windows.Forms.CheckBox
        Me.grp0.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(16, 333)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(54, 13)
        Me.lbl5.TabIndex = 872
        Me.lbl5.Text = "Template:"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(15, 286)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(79, 13)
        Me.lbl4.TabIndex = 871
        Me.lbl4.Text = "Additional Title:"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(18, 304)
        Me.txt2.MaxLength = 50
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(336, 20)
        Me.txt2.TabIndex = 5
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Checked = True
        Me.chk0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk0.Location = New System.Drawing.Point(17, 23)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(126, 17)
        Me.chk0.TabIndex = 0
        Me.chk0.Text = "&Include Trial Booking"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(15, 256)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(47, 13)
        Me.lbl2.TabIndex = 867
        Me.lbl2.Text = "Account"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(15, 230)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(30, 13)
        Me.lbl0.TabIndex = 866
        Me.lbl0.Text = "Date"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(205, 256)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(16, 13)
        Me.lbl3.TabIndex = 865
        Me.lbl3.Text = "to"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(205, 231)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(16, 13)
        Me.lbl1.TabIndex = 855
        Me.lbl1.Text = "to"
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(404, -3)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 860
        Me.lblFormNum.Text = "7.30.03.000"
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(245, 227)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(72, 20)
        Me.msk1.TabIndex = 2
        Me.msk1.ValidatingType = GetType(Date)
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(83, 227)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(72, 20)
        Me.msk0.TabIndex = 1
        Me.msk0.ValidatingType = GetType(Date)
        '
        'chk7
        '
        Me.chk7.AutoSize = True
        Me.chk7.Location = New System.Drawing.Point(17, 103)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(98, 17)
        Me.chk7.TabIndex = 4
        Me.chk7.Text = "Include CC/CO"
        Me.chk7.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(17, 83)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(70, 17)
        Me.chk2.TabIndex = 3
        Me.chk2.Text = "&Use Filter"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Checked = True
        Me.chk3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk3.Location = New System.Drawing.Point(17, 63)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(140, 17)
        Me.chk3.TabIndex = 2
        Me.chk3.Text = "Show Debit/Credit in FC"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(17, 43)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(144, 17)
        Me.chk1.TabIndex = 1
        Me.chk1.Text = "I&nclude Foreign Currency"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(155, 227)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 852
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(317, 227)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 853
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.chk11)
        Me.grp0.Controls.Add(Me.chk10)
        Me.grp0.Controls.Add(Me.chk9)
        Me.grp0.Controls.Add(Me.chk7)
        Me.grp0.Controls.Add(Me.chk2)
        Me.grp0.Controls.Add(Me.chk3)
        Me.grp0.Controls.Add(Me.chk1)
        Me.grp0.Controls.Add(Me.chk0)
        Me.grp0.Controls.Add(Me.chk5)
        Me.grp0.Location = New System.Drawing.Point(12, 12)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(342, 209)
        Me.grp0.TabIndex = 0
        Me.grp0.TabStop = False
        Me.grp0.Text = "Options"
        '
        'chk10
        '
        Me.chk10.AutoSize = True
        Me.chk10.Location = New System.Drawing.Point(17, 163)
        Me.chk10.Name = "chk10"
        Me.chk10.Size = New System.Drawing.Size(143, 17)
        Me.chk10.TabIndex = 7
        Me.chk10.Text = "Show Customer/Supplier"
        Me.chk10.UseVisualStyleBackColor = True
        '
        'chk8
        '
        Me.chk8.AutoSize = True
        Me.chk8.Location = New System.Drawing.Point(323, 346)
        Me.chk8.Name = "chk8"
        Me.chk8.Size = New System.Drawing.Size(156, 17)
        Me.chk8.TabIndex = 5
        Me.chk8.Text = "Include Cost sharing values"
        Me.chk8.UseVisualStyleBackColor = True
        Me.chk8.Visible = False
        '
        'chk9
        '
        Me.chk9.AutoSize = True
        Me.chk9.Location = New System.Drawing.Point(17, 143)
        Me.chk9.Name = "chk9"
        Me.chk9.Size = New System.Drawing.Size(88, 17)
        Me.chk9.TabIndex = 6
        Me.chk9.Text = "Show Details"
        Me.chk9.UseVisualStyleBackColor = True
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.Checked = True
        Me.chk5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk5.Location = New System.Drawing.Point(17, 183)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(113, 17)
        Me.chk5.TabIndex = 6
        Me.chk5.Text = "Show all accounts"
        Me.chk5.UseVisualStyleBackColor = True
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.Checked = True
        Me.chk4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk4.Location = New System.Drawing.Point(364, 307)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(59, 17)
        Me.chk4.TabIndex = 874
        Me.chk4.Text = "nur OP"
        Me.chk4.UseVisualStyleBackColor = True
        Me.chk4.Visible = False
        '
        'chk6
        '
        Me.chk6.AutoSize = True
        Me.chk6.Location = New System.Drawing.Point(364, 325)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(134, 17)
        Me.chk6.TabIndex = 876
        Me.chk6.Text = "Group by booking date"
        Me.chk6.UseVisualStyleBackColor = True
        Me.chk6.Visible = False
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(83, 252)
        Me.txt0.MaxLength = 10
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(72, 20)
        Me.txt0.TabIndex = 3
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(245, 252)
        Me.txt1.MaxLength = 10
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(72, 20)
        Me.txt1.TabIndex = 4
        '
        'lblOrderBy
        '
        Me.lblOrderBy.ForeColor = System.Drawing.Color.Blue
        Me.lblOrderBy.Location = New System.Drawing.Point(415, 192)
        Me.lblOrderBy.Name = "lblOrderBy"
        Me.lblOrderBy.Size = New System.Drawing.Size(90, 15)
        Me.lblOrderBy.TabIndex = 11
        Me.lblOrderBy.Visible = False
        '
        'lblBlankMask
        '
        Me.lblBlankMask.ForeColor = System.Drawing.Color.Blue
        Me.lblBlankMask.Location = New System.Drawing.Point(598, 316)
        Me.lblBlankMask.Name = "lblBlankMask"
        Me.lblBlankMask.Size = New System.Drawing.Size(75, 21)
        Me.lblBlankMask.TabIndex = 880
        Me.lblBlankMask.Visible = False
        '
        'lblTemplate
        '
        Me.lblTemplate.ForeColor = System.Drawing.Color.Black
        Me.lblTemplate.Location = New System.Drawing.Point(16, 348)
        Me.lblTemplate.Name = "lblTemplate"
        Me.lblTemplate.Size = New System.Drawing.Size(471, 21)
        Me.lblTemplate.TabIndex = 881
        '
        'cmd3
        '
        Me.cmd3.Image = CType(resources.GetObject("cmd3.Image"), System.Drawing.Image)
        Me.cmd3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd3.Location = New System.Drawing.Point(372, 262)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(115, 38)
        Me.cmd3.TabIndex = 12
        Me.cmd3.Text = "&Filter..."
        Me.cmd3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'cmd5
        '
        Me.cmd5.Image = CType(resources.GetObject("cmd5.Image"), System.Drawing.Image)
        Me.cmd5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd5.Location = New System.Drawing.Point(372, 136)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(115, 38)
        Me.cmd5.TabIndex = 10
        Me.cmd5.Text = "&Excel"
        Me.cmd5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Image = CType(resources.GetObject("cmd0.Image"), System.Drawing.Image)
        Me.cmd0.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd0.Location = New System.Drawing.Point(372, 52)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 38)
        Me.cmd0.TabIndex = 8
        Me.cmd0.Text = "Pre&view"
        Me.cmd0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Image = CType(resources.GetObject("cmd1.Image"), System.Drawing.Image)
        Me.cmd1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd1.Location = New System.Drawing.Point(372, 94)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 38)
        Me.cmd1.TabIndex = 9
        Me.cmd1.Text = "&Print"
        Me.cmd1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.Image = CType(resources.GetObject("cmd4.Image"), System.Drawing.Image)
        Me.cmd4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd4.Location = New System.Drawing.Point(372, 220)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(115, 38)
        Me.cmd4.TabIndex = 11
        Me.cmd4.Text = "&Setup"
        Me.cmd4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Image = CType(resources.GetObject("cmd2.Image"), System.Drawing.Image)
        Me.cmd2.Location = New System.Drawing.Point(372, 10)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(115, 38)
        Me.cmd2.TabIndex = 7
        Me.cmd2.Text = "&Close"
        Me.cmd2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'lkp3
        '
        Me.lkp3.Location = New System.Drawing.Point(317, 252)
        Me.lkp3.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp3.Name = "lkp3"
        Me.lkp3.Size = New System.Drawing.Size(24, 20)
        Me.lkp3.TabIndex = 966
        Me.lkp3.TabStop = False
        Me.lkp3.Text = "..."
        Me.lkp3.UseVisualStyleBackColor = True
        '
        'lkp2
        '
        Me.lkp2.Location = New System.Drawing.Point(155, 252)
        Me.lkp2.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp2.Name = "lkp2"
        Me.lkp2.Size = New System.Drawing.Size(24, 20)
        Me.lkp2.TabIndex = 965
        Me.lkp2.TabStop = False
        Me.lkp2.Text = "..."
        Me.lkp2.UseVisualStyleBackColor = True
        '
        'mskBlank
        '
        Me.mskBlank.Location = New System.Drawing.Point(499, 339)
        Me.mskBlank.Mask = "00/00/0000"
        Me.mskBlank.Name = "mskBlank"
        Me.mskBlank.Size = New System.Drawing.Size(82, 20)
        Me.mskBlank.TabIndex = 967
        Me.mskBlank.ValidatingType = GetType(Date)
        Me.mskBlank.Visible = False
        '
        'cmd6
        '
        Me.cmd6.Image = CType(resources.GetObject("cmd6.Image"), System.Drawing.Image)
        Me.cmd6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd6.Location = New System.Drawing.Point(372, 178)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(115, 38)
        Me.cmd6.TabIndex = 968
        Me.cmd6.Text = "P&DF"
        Me.cmd6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd6.UseVisualStyleBackColor = True
        '
        'chk11
        '
        Me.chk11.AutoSize = True
        Me.chk11.Location = New System.Drawing.Point(17, 123)
        Me.chk11.Name = "chk11"
        Me.chk11.Size = New System.Drawing.Size(221, 17)
        Me.chk11.TabIndex = 8
        Me.chk11.Text = "only records without CC or CO information"
        Me.chk11.UseVisualStyleBackColor = True
        '
        'frmPrintBox4GL
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(491, 375)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd6)
        Me.Controls.Add(Me.chk8)
        Me.Controls.Add(Me.mskBlank)
        Me.Controls.Add(Me.lkp3)
        Me.Controls.Add(Me.lkp2)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.lblTemplate)
        Me.Controls.Add(Me.lblBlankMask)
        Me.Controls.Add(Me.lblOrderBy)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.chk6)
        Me.Controls.Add(Me.chk4)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.msk1)
        Me.Controls.Add(Me.msk0)
        Me.Controls.Add(Me.lkp0)
        Me.Controls.Add(Me.lkp1)
        Me.Controls.Add(Me.grp0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintBox4GL"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Form"
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents chk7 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents chk8 As System.Windows.Forms.CheckBox
    Friend WithEvents chk9 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lblOrderBy As System.Windows.Forms.Label
    Friend WithEvents lblBlankMask As System.Windows.Forms.Label
    Friend WithEvents lblTemplate As System.Windows.Forms.Label
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents chk10 As System.Windows.Forms.CheckBox
    Friend WithEvents lkp3 As System.Windows.Forms.Button
    Friend WithEvents lkp2 As System.Windows.Forms.Button
    Friend WithEvents mskBlank As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents chk11 As System.Windows.Forms.CheckBox
End Class
