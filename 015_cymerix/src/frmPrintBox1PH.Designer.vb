<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintBox1PH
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintBox1PH))
        Me.cmd6 = New System.Windows.Forms.Button
        Me.cmd5 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd4 = New System.Windows.Forms.Button
        Me.cmd2 = New System.Windows.Forms.Button
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.opt0 = New System.Windows.Forms.RadioButton
        Me.opt1 = New System.Windows.Forms.RadioButton
        Me.lbl0 = New System.Windows.Forms.Label
        Me.msk1 = New System.Windows.Forms.MaskedTextBox
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.lkp0 = New System.Windows.Forms.Button
        Me.lkp1 = New System.Windows.Forms.Button
        Me.lblTemplate = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.mskBlank = New System.Windows.Forms.MaskedTextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.info0 = New System.Windows.Forms.Label
        Me.grp1 = New System.Windows.Forms.GroupBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.grp0.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmd6
        '
        Me.cmd6.Image = CType(resources.GetObject("cmd6.Image"), System.Drawing.Image)
        Me.cmd6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd6.Location = New System.Drawing.Point(352, 193)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(115, 38)
        Me.cmd6.TabIndex = 10
        Me.cmd6.Text = "P&DF"
        Me.cmd6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd6.UseVisualStyleBackColor = True
        '
        'cmd5
        '
        Me.cmd5.Image = CType(resources.GetObject("cmd5.Image"), System.Drawing.Image)
        Me.cmd5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd5.Location = New System.Drawing.Point(352, 148)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(115, 38)
        Me.cmd5.TabIndex = 9
        Me.cmd5.Text = "&Excel"
        Me.cmd5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Image = CType(resources.GetObject("cmd1.Image"), System.Drawing.Image)
        Me.cmd1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd1.Location = New System.Drawing.Point(352, 58)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 38)
        Me.cmd1.TabIndex = 7
        Me.cmd1.Text = "Pre&view"
        Me.cmd1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Image = CType(resources.GetObject("cmd0.Image"), System.Drawing.Image)
        Me.cmd0.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd0.Location = New System.Drawing.Point(352, 103)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 38)
        Me.cmd0.TabIndex = 8
        Me.cmd0.Text = "&Print"
        Me.cmd0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.Image = CType(resources.GetObject("cmd4.Image"), System.Drawing.Image)
        Me.cmd4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd4.Location = New System.Drawing.Point(352, 238)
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
        Me.cmd2.Location = New System.Drawing.Point(352, 13)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(115, 38)
        Me.cmd2.TabIndex = 6
        Me.cmd2.Text = "&Close"
        Me.cmd2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.opt0)
        Me.grp0.Controls.Add(Me.opt1)
        Me.grp0.Location = New System.Drawing.Point(11, 25)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(327, 71)
        Me.grp0.TabIndex = 0
        Me.grp0.TabStop = False
        Me.grp0.Text = "Options"
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Checked = True
        Me.opt0.Location = New System.Drawing.Point(22, 22)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(265, 17)
        Me.opt0.TabIndex = 0
        Me.opt0.TabStop = True
        Me.opt0.Text = "Income Taxes Withheld on Compensation (1601-C)"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(22, 40)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(287, 17)
        Me.opt1.TabIndex = 1
        Me.opt1.Text = "Creditable Income Taxes Withheld (Expanded) (1601-E)"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(13, 115)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(79, 26)
        Me.lbl0.TabIndex = 984
        Me.lbl0.Text = "For the Month :" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(MM / YYYY)"
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(195, 118)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(72, 20)
        Me.msk1.TabIndex = 3
        Me.msk1.ValidatingType = GetType(Date)
        Me.msk1.Visible = False
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(98, 118)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(72, 20)
        Me.msk0.TabIndex = 1
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(170, 118)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 2
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(170, 148)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 4
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'lblTemplate
        '
        Me.lblTemplate.AutoSize = True
        Me.lblTemplate.Location = New System.Drawing.Point(17, 299)
        Me.lblTemplate.Name = "lblTemplate"
        Me.lblTemplate.Size = New System.Drawing.Size(0, 13)
        Me.lblTemplate.TabIndex = 986
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(11, 277)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(54, 13)
        Me.lbl2.TabIndex = 985
        Me.lbl2.Text = "Template:"
        '
        'mskBlank
        '
        Me.mskBlank.Location = New System.Drawing.Point(268, 118)
        Me.mskBlank.Mask = "00/00/0000"
        Me.mskBlank.Name = "mskBlank"
        Me.mskBlank.Size = New System.Drawing.Size(82, 20)
        Me.mskBlank.TabIndex = 987
        Me.mskBlank.ValidatingType = GetType(Date)
        Me.mskBlank.Visible = False
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(11, 152)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(34, 13)
        Me.lbl1.TabIndex = 989
        Me.lbl1.Text = "ATC :"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(98, 148)
        Me.txt0.MaxLength = 10
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(72, 20)
        Me.txt0.TabIndex = 3
        Me.txt0.Tag = "4"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(98, 174)
        Me.txt1.MaxLength = 4
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(72, 20)
        Me.txt1.TabIndex = 5
        Me.txt1.Tag = "4"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(11, 178)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(78, 13)
        Me.lbl3.TabIndex = 991
        Me.lbl3.Text = "No. of Sheets :"
        '
        'info0
        '
        Me.info0.AutoSize = True
        Me.info0.Location = New System.Drawing.Point(197, 152)
        Me.info0.Name = "info0"
        Me.info0.Size = New System.Drawing.Size(0, 13)
        Me.info0.TabIndex = 993
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.lbl5)
        Me.grp1.Controls.Add(Me.txt3)
        Me.grp1.Controls.Add(Me.lbl4)
        Me.grp1.Controls.Add(Me.txt2)
        Me.grp1.Location = New System.Drawing.Point(11, 200)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(327, 69)
        Me.grp1.TabIndex = 994
        Me.grp1.TabStop = False
        Me.grp1.Text = "Less: Tax Credits/Payments"
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lbl5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl5.Location = New System.Drawing.Point(33, 49)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(26, 13)
        Me.lbl5.TabIndex = 14
        Me.lbl5.Text = "15B"
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(87, 44)
        Me.txt3.MaxLength = 10
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(70, 20)
        Me.txt3.TabIndex = 15
        Me.txt3.Tag = "11"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lbl4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl4.Location = New System.Drawing.Point(33, 25)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(26, 13)
        Me.lbl4.TabIndex = 12
        Me.lbl4.Text = "15A"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(87, 20)
        Me.txt2.MaxLength = 10
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(70, 20)
        Me.txt2.TabIndex = 13
        Me.txt2.Tag = "11"
        '
        'frmPrintBox1PH
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(477, 323)
        Me.ControlBox = False
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.info0)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.mskBlank)
        Me.Controls.Add(Me.lblTemplate)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.msk1)
        Me.Controls.Add(Me.msk0)
        Me.Controls.Add(Me.lkp0)
        Me.Controls.Add(Me.lkp1)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.cmd6)
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.cmd2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintBox1PH"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Form"
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents lblTemplate As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents mskBlank As System.Windows.Forms.MaskedTextBox
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents info0 As System.Windows.Forms.Label
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
End Class
