<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintBox2GL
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintBox2GL))
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.chk10 = New System.Windows.Forms.CheckBox()
        Me.chk7 = New System.Windows.Forms.CheckBox()
        Me.chk6 = New System.Windows.Forms.CheckBox()
        Me.chk5 = New System.Windows.Forms.CheckBox()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.msk1 = New System.Windows.Forms.MaskedTextBox()
        Me.msk0 = New System.Windows.Forms.MaskedTextBox()
        Me.lkp0 = New System.Windows.Forms.Button()
        Me.lkp1 = New System.Windows.Forms.Button()
        Me.lblFormNum = New System.Windows.Forms.Label()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.msk3 = New System.Windows.Forms.MaskedTextBox()
        Me.msk2 = New System.Windows.Forms.MaskedTextBox()
        Me.lkp2 = New System.Windows.Forms.Button()
        Me.lkp3 = New System.Windows.Forms.Button()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.chk4 = New System.Windows.Forms.CheckBox()
        Me.chk0 = New System.Windows.Forms.CheckBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.cmd5 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd4 = New System.Windows.Forms.Button()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.lblReportType = New System.Windows.Forms.Label()
        Me.lblBlankMask = New System.Windows.Forms.Label()
        Me.lblReportNr = New System.Windows.Forms.Label()
        Me.lblTemplate = New System.Windows.Forms.Label()
        Me.mskBlank = New System.Windows.Forms.MaskedTextBox()
        Me.cmd6 = New System.Windows.Forms.Button()
        Me.chk8 = New System.Windows.Forms.CheckBox()
        Me.cmdSupVouch = New System.Windows.Forms.Button()
        Me.chk9 = New System.Windows.Forms.CheckBox()
        Me.chk11 = New System.Windows.Forms.CheckBox()
        Me.chk12 = New System.Windows.Forms.CheckBox()
        Me.grp0.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.chk10)
        Me.grp0.Controls.Add(Me.chk7)
        Me.grp0.Controls.Add(Me.chk6)
        Me.grp0.Controls.Add(Me.chk5)
        Me.grp0.Controls.Add(Me.chk3)
        Me.grp0.Controls.Add(Me.chk2)
        Me.grp0.Controls.Add(Me.chk1)
        Me.grp0.Location = New System.Drawing.Point(12, 9)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(327, 116)
        Me.grp0.TabIndex = 13
        Me.grp0.TabStop = False
        Me.grp0.Text = "Options"
        '
        'chk10
        '
        Me.chk10.AutoSize = True
        Me.chk10.Location = New System.Drawing.Point(17, 56)
        Me.chk10.Name = "chk10"
        Me.chk10.Size = New System.Drawing.Size(171, 17)
        Me.chk10.TabIndex = 972
        Me.chk10.Text = "3 year Comparison with budget"
        Me.chk10.UseVisualStyleBackColor = True
        '
        'chk7
        '
        Me.chk7.AutoSize = True
        Me.chk7.Location = New System.Drawing.Point(194, 94)
        Me.chk7.Name = "chk7"
        Me.chk7.Size = New System.Drawing.Size(116, 17)
        Me.chk7.TabIndex = 971
        Me.chk7.Text = "Show Income/Lost"
        Me.chk7.UseVisualStyleBackColor = True
        Me.chk7.Visible = False
        '
        'chk6
        '
        Me.chk6.AutoSize = True
        Me.chk6.Location = New System.Drawing.Point(17, 92)
        Me.chk6.Name = "chk6"
        Me.chk6.Size = New System.Drawing.Size(84, 17)
        Me.chk6.TabIndex = 4
        Me.chk6.Text = "Balance List"
        Me.chk6.UseVisualStyleBackColor = True
        '
        'chk5
        '
        Me.chk5.AutoSize = True
        Me.chk5.Location = New System.Drawing.Point(216, 25)
        Me.chk5.Name = "chk5"
        Me.chk5.Size = New System.Drawing.Size(105, 17)
        Me.chk5.TabIndex = 3
        Me.chk5.Text = "Show % - Values"
        Me.chk5.UseVisualStyleBackColor = True
        Me.chk5.Visible = False
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Location = New System.Drawing.Point(17, 74)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(70, 17)
        Me.chk3.TabIndex = 2
        Me.chk3.Text = "Use Filter"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(17, 38)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(140, 17)
        Me.chk2.TabIndex = 1
        Me.chk2.Text = "Comparison with Budget"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(17, 20)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(171, 17)
        Me.chk1.TabIndex = 0
        Me.chk1.Text = "Comparison with previous Year"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(203, 135)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(16, 13)
        Me.lbl1.TabIndex = 827
        Me.lbl1.Text = "to"
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(243, 131)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(72, 20)
        Me.msk1.TabIndex = 1
        Me.msk1.ValidatingType = GetType(Date)
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(85, 131)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(72, 20)
        Me.msk0.TabIndex = 0
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(157, 131)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 445
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(315, 131)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 511
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(394, -1)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 836
        Me.lblFormNum.Text = "7.30.01.000"
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(203, 161)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(16, 13)
        Me.lbl5.TabIndex = 841
        Me.lbl5.Text = "to"
        Me.lbl5.Visible = False
        '
        'msk3
        '
        Me.msk3.Location = New System.Drawing.Point(243, 157)
        Me.msk3.Mask = "00/00/0000"
        Me.msk3.Name = "msk3"
        Me.msk3.Size = New System.Drawing.Size(72, 20)
        Me.msk3.TabIndex = 3
        Me.msk3.ValidatingType = GetType(Date)
        Me.msk3.Visible = False
        '
        'msk2
        '
        Me.msk2.Location = New System.Drawing.Point(85, 157)
        Me.msk2.Mask = "00/00/0000"
        Me.msk2.Name = "msk2"
        Me.msk2.Size = New System.Drawing.Size(72, 20)
        Me.msk2.TabIndex = 2
        Me.msk2.ValidatingType = GetType(Date)
        Me.msk2.Visible = False
        '
        'lkp2
        '
        Me.lkp2.Location = New System.Drawing.Point(157, 157)
        Me.lkp2.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp2.Name = "lkp2"
        Me.lkp2.Size = New System.Drawing.Size(24, 20)
        Me.lkp2.TabIndex = 839
        Me.lkp2.TabStop = False
        Me.lkp2.Text = "..."
        Me.lkp2.UseVisualStyleBackColor = True
        Me.lkp2.Visible = False
        '
        'lkp3
        '
        Me.lkp3.Location = New System.Drawing.Point(315, 157)
        Me.lkp3.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp3.Name = "lkp3"
        Me.lkp3.Size = New System.Drawing.Size(24, 20)
        Me.lkp3.TabIndex = 840
        Me.lkp3.TabStop = False
        Me.lkp3.Text = "..."
        Me.lkp3.UseVisualStyleBackColor = True
        Me.lkp3.Visible = False
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(12, 161)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(47, 13)
        Me.lbl4.TabIndex = 843
        Me.lbl4.Text = "PY Date"
        Me.lbl4.Visible = False
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(12, 135)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(30, 13)
        Me.lbl0.TabIndex = 842
        Me.lbl0.Text = "Date"
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.Location = New System.Drawing.Point(15, 202)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(234, 17)
        Me.chk4.TabIndex = 5
        Me.chk4.Text = "Include all Accounts even if Balance is Zero"
        Me.chk4.UseVisualStyleBackColor = True
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Checked = True
        Me.chk0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk0.Location = New System.Drawing.Point(15, 184)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(116, 17)
        Me.chk0.TabIndex = 4
        Me.chk0.Text = "Incl. &Trial Bookings"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(13, 348)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(54, 13)
        Me.lbl3.TabIndex = 848
        Me.lbl3.Text = "Template:"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(12, 297)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(79, 13)
        Me.lbl2.TabIndex = 847
        Me.lbl2.Text = "Additional Title:"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(15, 317)
        Me.txt0.MaxLength = 50
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(263, 20)
        Me.txt0.TabIndex = 6
        '
        'cmd2
        '
        Me.cmd2.Image = CType(resources.GetObject("cmd2.Image"), System.Drawing.Image)
        Me.cmd2.Location = New System.Drawing.Point(353, 13)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(115, 38)
        Me.cmd2.TabIndex = 7
        Me.cmd2.Text = "&Close"
        Me.cmd2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd5
        '
        Me.cmd5.Image = CType(resources.GetObject("cmd5.Image"), System.Drawing.Image)
        Me.cmd5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd5.Location = New System.Drawing.Point(353, 148)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(115, 38)
        Me.cmd5.TabIndex = 10
        Me.cmd5.Text = "&Excel"
        Me.cmd5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Image = CType(resources.GetObject("cmd1.Image"), System.Drawing.Image)
        Me.cmd1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd1.Location = New System.Drawing.Point(353, 58)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 38)
        Me.cmd1.TabIndex = 8
        Me.cmd1.Text = "Pre&view"
        Me.cmd1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Image = CType(resources.GetObject("cmd0.Image"), System.Drawing.Image)
        Me.cmd0.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd0.Location = New System.Drawing.Point(353, 103)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 38)
        Me.cmd0.TabIndex = 9
        Me.cmd0.Text = "&Print"
        Me.cmd0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.Image = CType(resources.GetObject("cmd4.Image"), System.Drawing.Image)
        Me.cmd4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd4.Location = New System.Drawing.Point(353, 238)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(115, 38)
        Me.cmd4.TabIndex = 11
        Me.cmd4.Text = "&Setup"
        Me.cmd4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Image = CType(resources.GetObject("cmd3.Image"), System.Drawing.Image)
        Me.cmd3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd3.Location = New System.Drawing.Point(353, 283)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(115, 38)
        Me.cmd3.TabIndex = 12
        Me.cmd3.Text = "&Filter..."
        Me.cmd3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'lblReportType
        '
        Me.lblReportType.AutoSize = True
        Me.lblReportType.Location = New System.Drawing.Point(513, 139)
        Me.lblReportType.Name = "lblReportType"
        Me.lblReportType.Size = New System.Drawing.Size(65, 13)
        Me.lblReportType.TabIndex = 856
        Me.lblReportType.Text = "Report Style"
        '
        'lblBlankMask
        '
        Me.lblBlankMask.AutoSize = True
        Me.lblBlankMask.Location = New System.Drawing.Point(513, 161)
        Me.lblBlankMask.Name = "lblBlankMask"
        Me.lblBlankMask.Size = New System.Drawing.Size(63, 13)
        Me.lblBlankMask.TabIndex = 857
        Me.lblBlankMask.Text = "Blank Mask"
        '
        'lblReportNr
        '
        Me.lblReportNr.AutoSize = True
        Me.lblReportNr.Location = New System.Drawing.Point(511, 184)
        Me.lblReportNr.Name = "lblReportNr"
        Me.lblReportNr.Size = New System.Drawing.Size(53, 13)
        Me.lblReportNr.TabIndex = 858
        Me.lblReportNr.Text = "Report Nr"
        '
        'lblTemplate
        '
        Me.lblTemplate.AutoSize = True
        Me.lblTemplate.Location = New System.Drawing.Point(12, 372)
        Me.lblTemplate.Name = "lblTemplate"
        Me.lblTemplate.Size = New System.Drawing.Size(0, 13)
        Me.lblTemplate.TabIndex = 859
        '
        'mskBlank
        '
        Me.mskBlank.Location = New System.Drawing.Point(493, 346)
        Me.mskBlank.Mask = "00/00/0000"
        Me.mskBlank.Name = "mskBlank"
        Me.mskBlank.Size = New System.Drawing.Size(82, 20)
        Me.mskBlank.TabIndex = 969
        Me.mskBlank.ValidatingType = GetType(Date)
        Me.mskBlank.Visible = False
        '
        'cmd6
        '
        Me.cmd6.Image = CType(resources.GetObject("cmd6.Image"), System.Drawing.Image)
        Me.cmd6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd6.Location = New System.Drawing.Point(353, 193)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(115, 38)
        Me.cmd6.TabIndex = 970
        Me.cmd6.Text = "P&DF"
        Me.cmd6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd6.UseVisualStyleBackColor = True
        '
        'chk8
        '
        Me.chk8.AutoSize = True
        Me.chk8.Location = New System.Drawing.Point(15, 238)
        Me.chk8.Name = "chk8"
        Me.chk8.Size = New System.Drawing.Size(207, 17)
        Me.chk8.TabIndex = 971
        Me.chk8.Text = "Add Page Break before New Category"
        Me.chk8.UseVisualStyleBackColor = True
        '
        'cmdSupVouch
        '
        Me.cmdSupVouch.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdSupVouch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSupVouch.Location = New System.Drawing.Point(353, 334)
        Me.cmdSupVouch.Name = "cmdSupVouch"
        Me.cmdSupVouch.Size = New System.Drawing.Size(114, 23)
        Me.cmdSupVouch.TabIndex = 972
        Me.cmdSupVouch.Text = "&Search"
        Me.cmdSupVouch.UseVisualStyleBackColor = True
        Me.cmdSupVouch.Visible = False
        '
        'chk9
        '
        Me.chk9.AutoSize = True
        Me.chk9.Location = New System.Drawing.Point(15, 220)
        Me.chk9.Name = "chk9"
        Me.chk9.Size = New System.Drawing.Size(183, 17)
        Me.chk9.TabIndex = 973
        Me.chk9.Text = "I&nclude Foreign Currency Amount"
        Me.chk9.UseVisualStyleBackColor = True
        '
        'chk11
        '
        Me.chk11.AutoSize = True
        Me.chk11.Location = New System.Drawing.Point(15, 256)
        Me.chk11.Name = "chk11"
        Me.chk11.Size = New System.Drawing.Size(117, 17)
        Me.chk11.TabIndex = 974
        Me.chk11.Text = "hide accounts lines"
        Me.chk11.UseVisualStyleBackColor = True
        '
        'chk12
        '
        Me.chk12.AutoSize = True
        Me.chk12.Location = New System.Drawing.Point(15, 274)
        Me.chk12.Name = "chk12"
        Me.chk12.Size = New System.Drawing.Size(141, 17)
        Me.chk12.TabIndex = 975
        Me.chk12.Text = "only one column for D/K"
        Me.chk12.UseVisualStyleBackColor = True
        '
        'frmPrintBox2GL
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.ClientSize = New System.Drawing.Size(477, 390)
        Me.ControlBox = False
        Me.Controls.Add(Me.chk12)
        Me.Controls.Add(Me.chk11)
        Me.Controls.Add(Me.chk9)
        Me.Controls.Add(Me.cmdSupVouch)
        Me.Controls.Add(Me.chk8)
        Me.Controls.Add(Me.cmd6)
        Me.Controls.Add(Me.mskBlank)
        Me.Controls.Add(Me.lblTemplate)
        Me.Controls.Add(Me.lblReportNr)
        Me.Controls.Add(Me.lblBlankMask)
        Me.Controls.Add(Me.lblReportType)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.chk4)
        Me.Controls.Add(Me.chk0)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.msk3)
        Me.Controls.Add(Me.msk2)
        Me.Controls.Add(Me.lkp2)
        Me.Controls.Add(Me.lkp3)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.msk1)
        Me.Controls.Add(Me.msk0)
        Me.Controls.Add(Me.lkp0)
        Me.Controls.Add(Me.lkp1)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.lbl4)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintBox2GL"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Form"
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents msk3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents msk2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp2 As System.Windows.Forms.Button
    Friend WithEvents lkp3 As System.Windows.Forms.Button
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents lblReportType As System.Windows.Forms.Label
    Friend WithEvents lblBlankMask As System.Windows.Forms.Label
    Friend WithEvents lblReportNr As System.Windows.Forms.Label
    Friend WithEvents lblTemplate As System.Windows.Forms.Label
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents mskBlank As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents chk7 As System.Windows.Forms.CheckBox
    Friend WithEvents chk8 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSupVouch As System.Windows.Forms.Button
    Friend WithEvents chk9 As System.Windows.Forms.CheckBox
    Friend WithEvents chk10 As System.Windows.Forms.CheckBox
    Friend WithEvents chk11 As System.Windows.Forms.CheckBox
    Friend WithEvents chk12 As System.Windows.Forms.CheckBox
End Class
