<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintBox10GL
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintBox10GL))
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.opt2 = New System.Windows.Forms.RadioButton
        Me.opt0 = New System.Windows.Forms.RadioButton
        Me.opt1 = New System.Windows.Forms.RadioButton
        Me.chk2 = New System.Windows.Forms.CheckBox
        Me.chk3 = New System.Windows.Forms.CheckBox
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.cmd4 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd2 = New System.Windows.Forms.Button
        Me.lblTemplate = New System.Windows.Forms.Label
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd3 = New System.Windows.Forms.Button
        Me.lbl5 = New System.Windows.Forms.Label
        Me.cmd5 = New System.Windows.Forms.Button
        Me.lbl4 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl0 = New System.Windows.Forms.Label
        Me.msk1 = New System.Windows.Forms.MaskedTextBox
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.lkp1 = New System.Windows.Forms.Button
        Me.lkp0 = New System.Windows.Forms.Button
        Me.mskBlank = New System.Windows.Forms.MaskedTextBox
        Me.lblBlankMask = New System.Windows.Forms.Label
        Me.grp0.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.opt2)
        Me.grp0.Controls.Add(Me.opt0)
        Me.grp0.Controls.Add(Me.opt1)
        Me.grp0.Controls.Add(Me.chk2)
        Me.grp0.Controls.Add(Me.chk3)
        Me.grp0.Controls.Add(Me.chk1)
        Me.grp0.Controls.Add(Me.chk0)
        Me.grp0.Location = New System.Drawing.Point(10, 11)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(342, 52)
        Me.grp0.TabIndex = 995
        Me.grp0.TabStop = False
        Me.grp0.Text = "Options"
        '
        'opt2
        '
        Me.opt2.AutoSize = True
        Me.opt2.Location = New System.Drawing.Point(17, 46)
        Me.opt2.Name = "opt2"
        Me.opt2.Size = New System.Drawing.Size(85, 17)
        Me.opt2.TabIndex = 1
        Me.opt2.Text = "CCCO Direct"
        Me.opt2.UseVisualStyleBackColor = True
        Me.opt2.Visible = False
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Checked = True
        Me.opt0.Location = New System.Drawing.Point(17, 66)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(69, 17)
        Me.opt0.TabIndex = 2
        Me.opt0.TabStop = True
        Me.opt0.Text = "CC -> CO"
        Me.opt0.UseVisualStyleBackColor = True
        Me.opt0.Visible = False
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(17, 86)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(87, 17)
        Me.opt1.TabIndex = 3
        Me.opt1.Text = "Pre-CC -> CC"
        Me.opt1.UseVisualStyleBackColor = True
        Me.opt1.Visible = False
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(17, 126)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(159, 17)
        Me.chk2.TabIndex = 5
        Me.chk2.Text = "I&nclude Cost Sharing Details"
        Me.chk2.UseVisualStyleBackColor = True
        Me.chk2.Visible = False
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Checked = True
        Me.chk3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk3.Location = New System.Drawing.Point(17, 147)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(180, 17)
        Me.chk3.TabIndex = 6
        Me.chk3.Text = "Include pre CC -> CC Calculation"
        Me.chk3.UseVisualStyleBackColor = True
        Me.chk3.Visible = False
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(17, 106)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(173, 17)
        Me.chk1.TabIndex = 4
        Me.chk1.Text = "I&nclude Account per Cost Type"
        Me.chk1.UseVisualStyleBackColor = True
        Me.chk1.Visible = False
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
        'cmd4
        '
        Me.cmd4.Image = CType(resources.GetObject("cmd4.Image"), System.Drawing.Image)
        Me.cmd4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd4.Location = New System.Drawing.Point(370, 135)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(115, 38)
        Me.cmd4.TabIndex = 1002
        Me.cmd4.Text = "&Excel"
        Me.cmd4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Image = CType(resources.GetObject("cmd1.Image"), System.Drawing.Image)
        Me.cmd1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd1.Location = New System.Drawing.Point(370, 93)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 38)
        Me.cmd1.TabIndex = 1001
        Me.cmd1.Text = "&Print"
        Me.cmd1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd2.Image = CType(resources.GetObject("cmd2.Image"), System.Drawing.Image)
        Me.cmd2.Location = New System.Drawing.Point(370, 9)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(115, 38)
        Me.cmd2.TabIndex = 999
        Me.cmd2.Text = "&Close"
        Me.cmd2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'lblTemplate
        '
        Me.lblTemplate.ForeColor = System.Drawing.Color.Black
        Me.lblTemplate.Location = New System.Drawing.Point(7, 203)
        Me.lblTemplate.Name = "lblTemplate"
        Me.lblTemplate.Size = New System.Drawing.Size(345, 54)
        Me.lblTemplate.TabIndex = 1011
        '
        'cmd0
        '
        Me.cmd0.Image = CType(resources.GetObject("cmd0.Image"), System.Drawing.Image)
        Me.cmd0.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd0.Location = New System.Drawing.Point(370, 51)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 38)
        Me.cmd0.TabIndex = 1000
        Me.cmd0.Text = "Pre&view"
        Me.cmd0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Image = CType(resources.GetObject("cmd3.Image"), System.Drawing.Image)
        Me.cmd3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd3.Location = New System.Drawing.Point(370, 219)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(115, 38)
        Me.cmd3.TabIndex = 1004
        Me.cmd3.Text = "&Setup"
        Me.cmd3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(14, 187)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(54, 13)
        Me.lbl5.TabIndex = 1010
        Me.lbl5.Text = "Template:"
        '
        'cmd5
        '
        Me.cmd5.Image = CType(resources.GetObject("cmd5.Image"), System.Drawing.Image)
        Me.cmd5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd5.Location = New System.Drawing.Point(370, 177)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(115, 38)
        Me.cmd5.TabIndex = 1003
        Me.cmd5.Text = "P&DF"
        Me.cmd5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(13, 137)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(79, 13)
        Me.lbl4.TabIndex = 1009
        Me.lbl4.Text = "Additional Title:"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(16, 155)
        Me.txt2.MaxLength = 50
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(336, 20)
        Me.txt2.TabIndex = 998
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(203, 106)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(16, 13)
        Me.lbl1.TabIndex = 1007
        Me.lbl1.Text = "to"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(13, 106)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(30, 13)
        Me.lbl0.TabIndex = 1008
        Me.lbl0.Text = "Date"
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(243, 102)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(72, 20)
        Me.msk1.TabIndex = 997
        Me.msk1.ValidatingType = GetType(Date)
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(81, 102)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(72, 20)
        Me.msk0.TabIndex = 996
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(315, 102)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 1006
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(153, 102)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 1005
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'mskBlank
        '
        Me.mskBlank.Location = New System.Drawing.Point(403, 297)
        Me.mskBlank.Mask = "00/00/0000"
        Me.mskBlank.Name = "mskBlank"
        Me.mskBlank.Size = New System.Drawing.Size(82, 20)
        Me.mskBlank.TabIndex = 1013
        Me.mskBlank.ValidatingType = GetType(Date)
        Me.mskBlank.Visible = False
        '
        'lblBlankMask
        '
        Me.lblBlankMask.ForeColor = System.Drawing.Color.Blue
        Me.lblBlankMask.Location = New System.Drawing.Point(409, 260)
        Me.lblBlankMask.Name = "lblBlankMask"
        Me.lblBlankMask.Size = New System.Drawing.Size(75, 21)
        Me.lblBlankMask.TabIndex = 1012
        Me.lblBlankMask.Visible = False
        '
        'frmPrintBox10GL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(496, 319)
        Me.ControlBox = False
        Me.Controls.Add(Me.mskBlank)
        Me.Controls.Add(Me.lblBlankMask)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.lblTemplate)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.msk1)
        Me.Controls.Add(Me.msk0)
        Me.Controls.Add(Me.lkp1)
        Me.Controls.Add(Me.lkp0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintBox10GL"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Form"
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents opt2 As System.Windows.Forms.RadioButton
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents lblTemplate As System.Windows.Forms.Label
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents mskBlank As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblBlankMask As System.Windows.Forms.Label
End Class
