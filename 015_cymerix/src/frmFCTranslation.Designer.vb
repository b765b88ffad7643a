<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFCTranslation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFCTranslation))
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.msk1 = New System.Windows.Forms.MaskedTextBox
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.mnu = New System.Windows.Forms.MenuStrip
        Me.mnu0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnu0_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lkp0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.cbo1 = New System.Windows.Forms.ComboBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lkp1 = New System.Windows.Forms.Button
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.cmd0 = New System.Windows.Forms.Button
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.tlbr = New System.Windows.Forms.ToolStrip
        Me.btn0 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btn1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.lblBlankMask = New System.Windows.Forms.Label
        Me.mnu.SuspendLayout()
        Me.grp0.SuspendLayout()
        Me.tlbr.SuspendLayout()
        Me.SuspendLayout()
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Checked = True
        Me.chk0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk0.Location = New System.Drawing.Point(9, 161)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(116, 17)
        Me.chk0.TabIndex = 6
        Me.chk0.Text = "Incl. &Trial Bookings"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(210, 55)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(69, 20)
        Me.msk1.TabIndex = 2
        Me.msk1.ValidatingType = GetType(Date)
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(137, 32)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(69, 20)
        Me.msk0.TabIndex = 0
        Me.msk0.ValidatingType = GetType(Date)
        '
        'mnu
        '
        Me.mnu.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.Name = "mnu"
        Me.mnu.Size = New System.Drawing.Size(509, 24)
        Me.mnu.TabIndex = 808
        Me.mnu.Text = "MenuStrip1"
        Me.mnu.Visible = False
        '
        'mnu0
        '
        Me.mnu0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0_0, Me.mnu0_1, Me.ToolStripSeparator1, Me.mnu0_2})
        Me.mnu0.Name = "mnu0"
        Me.mnu0.Size = New System.Drawing.Size(35, 20)
        Me.mnu0.Text = "&File"
        '
        'mnu0_0
        '
        Me.mnu0_0.Name = "mnu0_0"
        Me.mnu0_0.Size = New System.Drawing.Size(148, 22)
        Me.mnu0_0.Text = "Print Pre&view"
        '
        'mnu0_1
        '
        Me.mnu0_1.Name = "mnu0_1"
        Me.mnu0_1.Size = New System.Drawing.Size(148, 22)
        Me.mnu0_1.Text = "&Print"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(145, 6)
        '
        'mnu0_2
        '
        Me.mnu0_2.Name = "mnu0_2"
        Me.mnu0_2.Size = New System.Drawing.Size(148, 22)
        Me.mnu0_2.Text = "E&xit"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(6, 36)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(75, 13)
        Me.lbl0.TabIndex = 0
        Me.lbl0.Text = "Booking Date:"
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(206, 32)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 445
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(392, 75)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(109, 25)
        Me.cmd1.TabIndex = 2
        Me.cmd1.Text = "C&reate"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.txt2)
        Me.grp0.Controls.Add(Me.lbl4)
        Me.grp0.Controls.Add(Me.lbl3)
        Me.grp0.Controls.Add(Me.cbo1)
        Me.grp0.Controls.Add(Me.chk0)
        Me.grp0.Controls.Add(Me.msk1)
        Me.grp0.Controls.Add(Me.msk0)
        Me.grp0.Controls.Add(Me.lbl0)
        Me.grp0.Controls.Add(Me.lkp0)
        Me.grp0.Controls.Add(Me.txt1)
        Me.grp0.Controls.Add(Me.lbl2)
        Me.grp0.Controls.Add(Me.lbl1)
        Me.grp0.Controls.Add(Me.lkp1)
        Me.grp0.Controls.Add(Me.cbo0)
        Me.grp0.Location = New System.Drawing.Point(7, 37)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(379, 186)
        Me.grp0.TabIndex = 0
        Me.grp0.TabStop = False
        Me.grp0.Text = "Create FC-Translation Records"
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(137, 126)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(108, 20)
        Me.txt2.TabIndex = 5
        Me.txt2.Tag = "594"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(6, 130)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(84, 13)
        Me.lbl4.TabIndex = 522
        Me.lbl4.Text = "Exchange Rate:"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(6, 106)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(118, 13)
        Me.lbl3.TabIndex = 523
        Me.lbl3.Text = "Foreign Currency Code:"
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(137, 102)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(93, 21)
        Me.cbo1.TabIndex = 4
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(137, 79)
        Me.txt1.MaxLength = 255
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(232, 20)
        Me.txt1.TabIndex = 3
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(6, 83)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(73, 13)
        Me.lbl2.TabIndex = 473
        Me.lbl2.Text = "Booking Text:"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(6, 59)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(67, 13)
        Me.lbl1.TabIndex = 518
        Me.lbl1.Text = "Group/Date:"
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(279, 55)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 511
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(137, 55)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(69, 21)
        Me.cbo0.TabIndex = 1
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(392, 42)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(109, 25)
        Me.cmd0.TabIndex = 1
        Me.cmd0.Text = "&Close"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(427, 25)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 813
        Me.lblFormNum.Text = "7.40.05.000"
        '
        'tlbr
        '
        Me.tlbr.BackColor = System.Drawing.Color.White
        Me.tlbr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn0, Me.ToolStripSeparator2, Me.btn1, Me.ToolStripSeparator3})
        Me.tlbr.Location = New System.Drawing.Point(0, 0)
        Me.tlbr.Name = "tlbr"
        Me.tlbr.Size = New System.Drawing.Size(509, 25)
        Me.tlbr.TabIndex = 814
        Me.tlbr.Text = "ToolStrip1"
        '
        'btn0
        '
        Me.btn0.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn0.Image = CType(resources.GetObject("btn0.Image"), System.Drawing.Image)
        Me.btn0.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(23, 22)
        Me.btn0.Text = "Preview"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btn1
        '
        Me.btn1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn1.Image = CType(resources.GetObject("btn1.Image"), System.Drawing.Image)
        Me.btn1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(23, 22)
        Me.btn1.Text = "Print"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'lblBlankMask
        '
        Me.lblBlankMask.AutoSize = True
        Me.lblBlankMask.Location = New System.Drawing.Point(531, 165)
        Me.lblBlankMask.Name = "lblBlankMask"
        Me.lblBlankMask.Size = New System.Drawing.Size(63, 13)
        Me.lblBlankMask.TabIndex = 815
        Me.lblBlankMask.Text = "Blank Mask"
        '
        'frmFCTranslation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(509, 229)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblBlankMask)
        Me.Controls.Add(Me.tlbr)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.mnu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFCTranslation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FC Translation"
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.tlbr.ResumeLayout(False)
        Me.tlbr.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mnu As System.Windows.Forms.MenuStrip
    Friend WithEvents mnu0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnu0_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents tlbr As System.Windows.Forms.ToolStrip
    Friend WithEvents btn0 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblBlankMask As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
End Class
