<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextRTF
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTextRTF))
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.rtf0 = New System.Windows.Forms.RichTextBox()
        Me.mnu = New System.Windows.Forms.MenuStrip()
        Me.mnu0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.m0nu0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.m0nu1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.m0nu2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.m0nu3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.m0nu4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.m0nu5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.m0nu6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.m0nu7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.m0nu8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlbr = New System.Windows.Forms.ToolStrip()
        Me.cbo0 = New System.Windows.Forms.ToolStripComboBox()
        Me.cbo1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlbr0 = New System.Windows.Forms.ToolStripButton()
        Me.tlbr1 = New System.Windows.Forms.ToolStripButton()
        Me.tlbr2 = New System.Windows.Forms.ToolStripButton()
        Me.tlbr3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlbr4 = New System.Windows.Forms.ToolStripButton()
        Me.tlbr5 = New System.Windows.Forms.ToolStripButton()
        Me.tlbr6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlbr7 = New System.Windows.Forms.ToolStripButton()
        Me.ColorDlg = New System.Windows.Forms.ColorDialog()
        Me.mnu.SuspendLayout()
        Me.tlbr.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmd0
        '
        Me.cmd0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(520, 419)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 2
        Me.cmd0.Text = "C&lose"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmd1.Enabled = False
        Me.cmd1.Location = New System.Drawing.Point(399, 419)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 1
        Me.cmd1.Text = "S&ave"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'rtf0
        '
        Me.rtf0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rtf0.HideSelection = False
        Me.rtf0.Location = New System.Drawing.Point(7, 28)
        Me.rtf0.Name = "rtf0"
        Me.rtf0.Size = New System.Drawing.Size(628, 376)
        Me.rtf0.TabIndex = 0
        Me.rtf0.Text = ""
        '
        'mnu
        '
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.Name = "mnu"
        Me.mnu.Size = New System.Drawing.Size(645, 24)
        Me.mnu.TabIndex = 43
        Me.mnu.Text = "MenuStrip1"
        Me.mnu.Visible = False
        '
        'mnu0
        '
        Me.mnu0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.m0nu0, Me.m0nu1, Me.m0nu2, Me.ToolStripSeparator1, Me.m0nu3, Me.ToolStripSeparator2, Me.m0nu4, Me.m0nu5, Me.m0nu6, Me.ToolStripSeparator3, Me.m0nu7, Me.ToolStripSeparator4, Me.m0nu8})
        Me.mnu0.Name = "mnu0"
        Me.mnu0.Size = New System.Drawing.Size(53, 20)
        Me.mnu0.Text = "F&ormat"
        '
        'm0nu0
        '
        Me.m0nu0.Name = "m0nu0"
        Me.m0nu0.Size = New System.Drawing.Size(221, 22)
        Me.m0nu0.Text = "&Bold"
        '
        'm0nu1
        '
        Me.m0nu1.Name = "m0nu1"
        Me.m0nu1.Size = New System.Drawing.Size(221, 22)
        Me.m0nu1.Text = "&Italic"
        '
        'm0nu2
        '
        Me.m0nu2.Name = "m0nu2"
        Me.m0nu2.Size = New System.Drawing.Size(221, 22)
        Me.m0nu2.Text = "&Underline"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(218, 6)
        '
        'm0nu3
        '
        Me.m0nu3.Name = "m0nu3"
        Me.m0nu3.Size = New System.Drawing.Size(221, 22)
        Me.m0nu3.Text = "&Color"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(218, 6)
        '
        'm0nu4
        '
        Me.m0nu4.Name = "m0nu4"
        Me.m0nu4.Size = New System.Drawing.Size(221, 22)
        Me.m0nu4.Text = "Align &Left"
        '
        'm0nu5
        '
        Me.m0nu5.Name = "m0nu5"
        Me.m0nu5.Size = New System.Drawing.Size(221, 22)
        Me.m0nu5.Text = "Align &Center"
        '
        'm0nu6
        '
        Me.m0nu6.Name = "m0nu6"
        Me.m0nu6.Size = New System.Drawing.Size(221, 22)
        Me.m0nu6.Text = "Align &Right"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(218, 6)
        '
        'm0nu7
        '
        Me.m0nu7.Name = "m0nu7"
        Me.m0nu7.Size = New System.Drawing.Size(221, 22)
        Me.m0nu7.Text = "&Bullet"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(218, 6)
        '
        'm0nu8
        '
        Me.m0nu8.Name = "m0nu8"
        Me.m0nu8.Size = New System.Drawing.Size(221, 22)
        Me.m0nu8.Text = "Set as Default Font and Size"
        '
        'tlbr
        '
        Me.tlbr.CanOverflow = False
        Me.tlbr.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tlbr.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tlbr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cbo0, Me.cbo1, Me.ToolStripSeparator5, Me.tlbr0, Me.tlbr1, Me.tlbr2, Me.tlbr3, Me.ToolStripSeparator6, Me.tlbr4, Me.tlbr5, Me.tlbr6, Me.ToolStripSeparator7, Me.tlbr7})
        Me.tlbr.Location = New System.Drawing.Point(0, 0)
        Me.tlbr.Name = "tlbr"
        Me.tlbr.Padding = New System.Windows.Forms.Padding(15, 0, 0, 0)
        Me.tlbr.Size = New System.Drawing.Size(655, 25)
        Me.tlbr.TabIndex = 44
        Me.tlbr.Text = "ToolStrip1"
        '
        'cbo0
        '
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(150, 25)
        '
        'cbo1
        '
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(75, 25)
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'tlbr0
        '
        Me.tlbr0.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbr0.Image = CType(resources.GetObject("tlbr0.Image"), System.Drawing.Image)
        Me.tlbr0.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbr0.Name = "tlbr0"
        Me.tlbr0.Size = New System.Drawing.Size(23, 22)
        Me.tlbr0.Text = "Bold"
        Me.tlbr0.ToolTipText = "Bold"
        '
        'tlbr1
        '
        Me.tlbr1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbr1.Image = CType(resources.GetObject("tlbr1.Image"), System.Drawing.Image)
        Me.tlbr1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbr1.Name = "tlbr1"
        Me.tlbr1.Size = New System.Drawing.Size(23, 22)
        Me.tlbr1.Text = "Italic"
        '
        'tlbr2
        '
        Me.tlbr2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbr2.Image = CType(resources.GetObject("tlbr2.Image"), System.Drawing.Image)
        Me.tlbr2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbr2.Name = "tlbr2"
        Me.tlbr2.Size = New System.Drawing.Size(23, 22)
        Me.tlbr2.Text = "Underline"
        '
        'tlbr3
        '
        Me.tlbr3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbr3.Image = CType(resources.GetObject("tlbr3.Image"), System.Drawing.Image)
        Me.tlbr3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbr3.Name = "tlbr3"
        Me.tlbr3.Size = New System.Drawing.Size(23, 22)
        Me.tlbr3.Text = "Color"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'tlbr4
        '
        Me.tlbr4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbr4.Image = CType(resources.GetObject("tlbr4.Image"), System.Drawing.Image)
        Me.tlbr4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbr4.Name = "tlbr4"
        Me.tlbr4.Size = New System.Drawing.Size(23, 22)
        Me.tlbr4.Text = "Align Left"
        '
        'tlbr5
        '
        Me.tlbr5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbr5.Image = CType(resources.GetObject("tlbr5.Image"), System.Drawing.Image)
        Me.tlbr5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbr5.Name = "tlbr5"
        Me.tlbr5.Size = New System.Drawing.Size(23, 22)
        Me.tlbr5.Text = "Align Center"
        '
        'tlbr6
        '
        Me.tlbr6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbr6.Image = CType(resources.GetObject("tlbr6.Image"), System.Drawing.Image)
        Me.tlbr6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbr6.Name = "tlbr6"
        Me.tlbr6.Size = New System.Drawing.Size(23, 22)
        Me.tlbr6.Text = "Align Right"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'tlbr7
        '
        Me.tlbr7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tlbr7.Image = CType(resources.GetObject("tlbr7.Image"), System.Drawing.Image)
        Me.tlbr7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlbr7.Name = "tlbr7"
        Me.tlbr7.Size = New System.Drawing.Size(23, 22)
        Me.tlbr7.Text = "Bullet"
        '
        'frmTextRTF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(655, 451)
        Me.Controls.Add(Me.tlbr)
        Me.Controls.Add(Me.rtf0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.mnu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.mnu
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTextRTF"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.tlbr.ResumeLayout(False)
        Me.tlbr.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents mnu As System.Windows.Forms.MenuStrip
    Friend WithEvents tlbr As System.Windows.Forms.ToolStrip
    Friend WithEvents mnu0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m0nu0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m0nu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m0nu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents m0nu3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents m0nu4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m0nu5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m0nu6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m0nu7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m0nu8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cbo0 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents cbo1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlbr0 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlbr1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlbr2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlbr3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlbr4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlbr5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlbr6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlbr7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents rtf0 As System.Windows.Forms.RichTextBox
    Friend WithEvents ColorDlg As System.Windows.Forms.ColorDialog
End Class
