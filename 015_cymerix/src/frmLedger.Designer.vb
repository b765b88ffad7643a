<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLedger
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.mnu = New System.Windows.Forms.MenuStrip
        Me.mnu0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_6 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu0_7 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmd1 = New System.Windows.Forms.Button
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.msk1 = New System.Windows.Forms.MaskedTextBox
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.lkp0 = New System.Windows.Forms.Button
        Me.lkp1 = New System.Windows.Forms.Button
        Me.lbl1 = New System.Windows.Forms.Label
        Me.cmd0 = New System.Windows.Forms.Button
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.grd = New System.Windows.Forms.DataGridView
        Me.cnd3 = New System.Windows.Forms.Button
        Me.cmd2 = New System.Windows.Forms.Button
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.tbc0 = New System.Windows.Forms.TabControl
        Me.tbp0 = New System.Windows.Forms.TabPage
        Me.lst0 = New System.Windows.Forms.ListBox
        Me.tbp1 = New System.Windows.Forms.TabPage
        Me.lst1 = New System.Windows.Forms.ListBox
        Me.lblCount = New System.Windows.Forms.Label
        Me.lblPage = New System.Windows.Forms.Label
        Me.lblBalance = New System.Windows.Forms.Label
        Me.ToolStrip1.SuspendLayout()
        Me.mnu.SuspendLayout()
        Me.grp0.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbc0.SuspendLayout()
        Me.tbp0.SuspendLayout()
        Me.tbp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton2, Me.ToolStripSeparator1, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(697, 25)
        Me.ToolStrip1.TabIndex = 816
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'mnu
        '
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0, Me.mnu1, Me.mnu2})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.Name = "mnu"
        Me.mnu.Size = New System.Drawing.Size(697, 24)
        Me.mnu.TabIndex = 815
        Me.mnu.Text = "MenuStrip1"
        '
        'mnu0
        '
        Me.mnu0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0_0, Me.mnu0_1, Me.mnu0_2, Me.mnu0_3, Me.mnu0_4, Me.mnu0_5, Me.mnu0_6, Me.mnu0_7})
        Me.mnu0.Name = "mnu0"
        Me.mnu0.Size = New System.Drawing.Size(39, 20)
        Me.mnu0.Text = "&Sort"
        Me.mnu0.Visible = False
        '
        'mnu0_0
        '
        Me.mnu0_0.Name = "mnu0_0"
        Me.mnu0_0.Size = New System.Drawing.Size(170, 22)
        Me.mnu0_0.Text = "&Account Opposite"
        '
        'mnu0_1
        '
        Me.mnu0_1.Name = "mnu0_1"
        Me.mnu0_1.Size = New System.Drawing.Size(170, 22)
        Me.mnu0_1.Text = "&Booking Date"
        '
        'mnu0_2
        '
        Me.mnu0_2.Name = "mnu0_2"
        Me.mnu0_2.Size = New System.Drawing.Size(170, 22)
        Me.mnu0_2.Text = "&Voucher"
        '
        'mnu0_3
        '
        Me.mnu0_3.Name = "mnu0_3"
        Me.mnu0_3.Size = New System.Drawing.Size(170, 22)
        Me.mnu0_3.Text = "Voucher &Group"
        '
        'mnu0_4
        '
        Me.mnu0_4.Name = "mnu0_4"
        Me.mnu0_4.Size = New System.Drawing.Size(170, 22)
        Me.mnu0_4.Text = "V&oucher Date"
        '
        'mnu0_5
        '
        Me.mnu0_5.Name = "mnu0_5"
        Me.mnu0_5.Size = New System.Drawing.Size(170, 22)
        Me.mnu0_5.Text = "&Text"
        '
        'mnu0_6
        '
        Me.mnu0_6.Name = "mnu0_6"
        Me.mnu0_6.Size = New System.Drawing.Size(170, 22)
        Me.mnu0_6.Text = "&Debit Amount"
        '
        'mnu0_7
        '
        Me.mnu0_7.Name = "mnu0_7"
        Me.mnu0_7.Size = New System.Drawing.Size(170, 22)
        Me.mnu0_7.Text = "&Credit Amount"
        '
        'mnu1
        '
        Me.mnu1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu1_0})
        Me.mnu1.Name = "mnu1"
        Me.mnu1.Size = New System.Drawing.Size(52, 20)
        Me.mnu1.Text = "&Report"
        '
        'mnu1_0
        '
        Me.mnu1_0.Name = "mnu1_0"
        Me.mnu1_0.Size = New System.Drawing.Size(118, 22)
        Me.mnu1_0.Text = "Ledger"
        '
        'mnu2
        '
        Me.mnu2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu2_0})
        Me.mnu2.Name = "mnu2"
        Me.mnu2.Size = New System.Drawing.Size(44, 20)
        Me.mnu2.Text = "&Tools"
        '
        'mnu2_0
        '
        Me.mnu2_0.Name = "mnu2_0"
        Me.mnu2_0.Size = New System.Drawing.Size(145, 22)
        Me.mnu2_0.Text = "&Restore Grid"
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(562, 109)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(132, 25)
        Me.cmd1.TabIndex = 819
        Me.cmd1.Text = "Searc&h"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.lbl3)
        Me.grp0.Controls.Add(Me.chk0)
        Me.grp0.Controls.Add(Me.msk1)
        Me.grp0.Controls.Add(Me.msk0)
        Me.grp0.Controls.Add(Me.lkp0)
        Me.grp0.Controls.Add(Me.lkp1)
        Me.grp0.Location = New System.Drawing.Point(12, 101)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(251, 97)
        Me.grp0.TabIndex = 817
        Me.grp0.TabStop = False
        Me.grp0.Text = "Options"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(113, 68)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(20, 13)
        Me.lbl3.TabIndex = 827
        Me.lbl3.Text = "To"
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Checked = True
        Me.chk0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk0.Location = New System.Drawing.Point(17, 33)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(116, 17)
        Me.chk0.TabIndex = 519
        Me.chk0.Text = "Incl. &Trial Bookings"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(134, 64)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(72, 20)
        Me.msk1.TabIndex = 10
        Me.msk1.ValidatingType = GetType(Date)
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(14, 64)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(72, 20)
        Me.msk0.TabIndex = 1
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(86, 64)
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
        Me.lkp1.Location = New System.Drawing.Point(206, 64)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 511
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(12, 467)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(41, 13)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "Count :"
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(562, 75)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(132, 25)
        Me.cmd0.TabIndex = 818
        Me.cmd0.Text = "&Close"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(610, 49)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 820
        Me.lblFormNum.Text = "7.12.00.000"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(98, 70)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(108, 20)
        Me.txt0.TabIndex = 822
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(23, 74)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(50, 13)
        Me.lbl4.TabIndex = 823
        Me.lbl4.Text = "Account:"
        '
        'grd
        '
        Me.grd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.Location = New System.Drawing.Point(12, 204)
        Me.grd.Name = "grd"
        Me.grd.Size = New System.Drawing.Size(676, 251)
        Me.grd.TabIndex = 824
        '
        'cnd3
        '
        Me.cnd3.Location = New System.Drawing.Point(558, 461)
        Me.cnd3.Name = "cnd3"
        Me.cnd3.Size = New System.Drawing.Size(130, 24)
        Me.cnd3.TabIndex = 826
        Me.cnd3.Text = "&Next Page"
        Me.cnd3.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(426, 461)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(130, 25)
        Me.cmd2.TabIndex = 825
        Me.cmd2.Text = "P&revious Page"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(568, 165)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(46, 13)
        Me.lbl0.TabIndex = 827
        Me.lbl0.Text = "Balance"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(159, 467)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(38, 13)
        Me.lbl2.TabIndex = 828
        Me.lbl2.Text = "Page :"
        '
        'tbc0
        '
        Me.tbc0.Controls.Add(Me.tbp0)
        Me.tbc0.Controls.Add(Me.tbp1)
        Me.tbc0.ItemSize = New System.Drawing.Size(110, 22)
        Me.tbc0.Location = New System.Drawing.Point(269, 57)
        Me.tbc0.Name = "tbc0"
        Me.tbc0.SelectedIndex = 0
        Me.tbc0.Size = New System.Drawing.Size(287, 141)
        Me.tbc0.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tbc0.TabIndex = 829
        '
        'tbp0
        '
        Me.tbp0.Controls.Add(Me.lst0)
        Me.tbp0.Location = New System.Drawing.Point(4, 26)
        Me.tbp0.Name = "tbp0"
        Me.tbp0.Padding = New System.Windows.Forms.Padding(3)
        Me.tbp0.Size = New System.Drawing.Size(279, 111)
        Me.tbp0.TabIndex = 0
        Me.tbp0.Text = "Accounts"
        Me.tbp0.UseVisualStyleBackColor = True
        '
        'lst0
        '
        Me.lst0.FormattingEnabled = True
        Me.lst0.Location = New System.Drawing.Point(6, 6)
        Me.lst0.Name = "lst0"
        Me.lst0.Size = New System.Drawing.Size(267, 95)
        Me.lst0.TabIndex = 822
        '
        'tbp1
        '
        Me.tbp1.Controls.Add(Me.lst1)
        Me.tbp1.Location = New System.Drawing.Point(4, 26)
        Me.tbp1.Name = "tbp1"
        Me.tbp1.Padding = New System.Windows.Forms.Padding(3)
        Me.tbp1.Size = New System.Drawing.Size(279, 111)
        Me.tbp1.TabIndex = 1
        Me.tbp1.Text = "CC/CO"
        Me.tbp1.UseVisualStyleBackColor = True
        '
        'lst1
        '
        Me.lst1.FormattingEnabled = True
        Me.lst1.Location = New System.Drawing.Point(6, 6)
        Me.lst1.Name = "lst1"
        Me.lst1.Size = New System.Drawing.Size(267, 95)
        Me.lst1.TabIndex = 21
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(57, 467)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(45, 13)
        Me.lblCount.TabIndex = 830
        Me.lblCount.Text = "lblCount"
        '
        'lblPage
        '
        Me.lblPage.AutoSize = True
        Me.lblPage.Location = New System.Drawing.Point(201, 469)
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Size = New System.Drawing.Size(42, 13)
        Me.lblPage.TabIndex = 831
        Me.lblPage.Text = "lblPage"
        '
        'lblBalance
        '
        Me.lblBalance.AutoSize = True
        Me.lblBalance.Location = New System.Drawing.Point(568, 185)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(56, 13)
        Me.lblBalance.TabIndex = 832
        Me.lblBalance.Text = "lblBalance"
        '
        'frmLedger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(697, 491)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblBalance)
        Me.Controls.Add(Me.lblPage)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.tbc0)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.cnd3)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.mnu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLedger"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "nt Ledger"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbc0.ResumeLayout(False)
        Me.tbp0.ResumeLayout(False)
        Me.tbp1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnu As System.Windows.Forms.MenuStrip
    Friend WithEvents mnu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents cnd3 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents tbc0 As System.Windows.Forms.TabControl
    Friend WithEvents tbp0 As System.Windows.Forms.TabPage
    Friend WithEvents lst0 As System.Windows.Forms.ListBox
    Friend WithEvents tbp1 As System.Windows.Forms.TabPage
    Friend WithEvents lst1 As System.Windows.Forms.ListBox
    Friend WithEvents mnu2_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents lblBalance As System.Windows.Forms.Label
End Class
