<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChartOfAcct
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChartOfAcct))
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.imglst = New System.Windows.Forms.ImageList(Me.components)
        Me.tlbr = New System.Windows.Forms.ToolStrip
        Me.btn0 = New System.Windows.Forms.ToolStripButton
        Me.btn1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsm0 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsm1 = New System.Windows.Forms.ToolStripMenuItem
        Me.btn2 = New System.Windows.Forms.ToolStripButton
        Me.btn3 = New System.Windows.Forms.ToolStripButton
        Me.btn5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btn4 = New System.Windows.Forms.ToolStripButton
        Me.tss0 = New System.Windows.Forms.ToolStripSeparator
        Me.btn7 = New System.Windows.Forms.ToolStripButton
        Me.sstv = New System.Windows.Forms.TreeView
        Me.mnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnu0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1 = New System.Windows.Forms.ToolStripMenuItem
        Me.btn8 = New System.Windows.Forms.ToolStripButton
        Me.btn9 = New System.Windows.Forms.ToolStripButton
        Me.tlbr.SuspendLayout()
        Me.mnu.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFormNum
        '
        Me.lblFormNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(800, 6)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 827
        Me.lblFormNum.Text = "7.80.03.000"
        '
        'imglst
        '
        Me.imglst.ImageStream = CType(resources.GetObject("imglst.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglst.TransparentColor = System.Drawing.Color.Transparent
        Me.imglst.Images.SetKeyName(0, "book_reportHS.png")
        Me.imglst.Images.SetKeyName(1, "DataContainer_MoveNextHS.png")
        Me.imglst.Images.SetKeyName(2, "DataContainer_NewRecordHS.png")
        '
        'tlbr
        '
        Me.tlbr.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tlbr.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn0, Me.btn8, Me.btn9, Me.btn1, Me.btn2, Me.btn3, Me.btn5, Me.ToolStripSeparator1, Me.btn4, Me.tss0, Me.btn7})
        Me.tlbr.Location = New System.Drawing.Point(0, 0)
        Me.tlbr.Name = "tlbr"
        Me.tlbr.Size = New System.Drawing.Size(890, 25)
        Me.tlbr.TabIndex = 835
        Me.tlbr.Text = "ToolStrip1"
        '
        'btn0
        '
        Me.btn0.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn0.Image = CType(resources.GetObject("btn0.Image"), System.Drawing.Image)
        Me.btn0.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(23, 22)
        Me.btn0.Text = "Close"
        Me.btn0.Visible = False
        '
        'btn1
        '
        Me.btn1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsm0, Me.tsm1})
        Me.btn1.Image = CType(resources.GetObject("btn1.Image"), System.Drawing.Image)
        Me.btn1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(29, 22)
        Me.btn1.Text = "New"
        Me.btn1.Visible = False
        '
        'tsm0
        '
        Me.tsm0.Name = "tsm0"
        Me.tsm0.Size = New System.Drawing.Size(152, 22)
        Me.tsm0.Text = "Group"
        '
        'tsm1
        '
        Me.tsm1.Name = "tsm1"
        Me.tsm1.Size = New System.Drawing.Size(152, 22)
        Me.tsm1.Text = "Account"
        '
        'btn2
        '
        Me.btn2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn2.Image = CType(resources.GetObject("btn2.Image"), System.Drawing.Image)
        Me.btn2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(23, 22)
        Me.btn2.Text = "Edit"
        '
        'btn3
        '
        Me.btn3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn3.Enabled = False
        Me.btn3.Image = CType(resources.GetObject("btn3.Image"), System.Drawing.Image)
        Me.btn3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(23, 22)
        Me.btn3.Text = "Delete"
        '
        'btn5
        '
        Me.btn5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn5.Enabled = False
        Me.btn5.Image = CType(resources.GetObject("btn5.Image"), System.Drawing.Image)
        Me.btn5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(23, 22)
        Me.btn5.Text = "Copy"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btn4
        '
        Me.btn4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn4.Image = CType(resources.GetObject("btn4.Image"), System.Drawing.Image)
        Me.btn4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(23, 22)
        Me.btn4.Text = "Print"
        '
        'tss0
        '
        Me.tss0.Name = "tss0"
        Me.tss0.Size = New System.Drawing.Size(6, 25)
        '
        'btn7
        '
        Me.btn7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn7.Enabled = False
        Me.btn7.Image = CType(resources.GetObject("btn7.Image"), System.Drawing.Image)
        Me.btn7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(23, 22)
        Me.btn7.Text = "Link Groups"
        '
        'sstv
        '
        Me.sstv.BackColor = System.Drawing.SystemColors.Window
        Me.sstv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sstv.ImageIndex = 0
        Me.sstv.ImageList = Me.imglst
        Me.sstv.Location = New System.Drawing.Point(0, 25)
        Me.sstv.Name = "sstv"
        Me.sstv.SelectedImageIndex = 2
        Me.sstv.Size = New System.Drawing.Size(890, 441)
        Me.sstv.TabIndex = 836
        '
        'mnu
        '
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0, Me.mnu1})
        Me.mnu.Name = "MenuStrip"
        Me.mnu.Size = New System.Drawing.Size(120, 48)
        '
        'mnu0
        '
        Me.mnu0.Name = "mnu0"
        Me.mnu0.Size = New System.Drawing.Size(119, 22)
        Me.mnu0.Text = "Group"
        '
        'mnu1
        '
        Me.mnu1.Name = "mnu1"
        Me.mnu1.Size = New System.Drawing.Size(119, 22)
        Me.mnu1.Text = "Account"
        Me.mnu1.Visible = False
        '
        'btn8
        '
        Me.btn8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn8.Image = CType(resources.GetObject("btn8.Image"), System.Drawing.Image)
        Me.btn8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(23, 22)
        Me.btn8.Text = "New Account"
        '
        'btn9
        '
        Me.btn9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btn9.Image = CType(resources.GetObject("btn9.Image"), System.Drawing.Image)
        Me.btn9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(23, 22)
        Me.btn9.Text = "New Group"
        '
        'frmChartOfAcct
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(890, 466)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.sstv)
        Me.Controls.Add(Me.tlbr)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Name = "frmChartOfAcct"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.tlbr.ResumeLayout(False)
        Me.tlbr.PerformLayout()
        Me.mnu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents imglst As System.Windows.Forms.ImageList
    Friend WithEvents tlbr As System.Windows.Forms.ToolStrip
    Friend WithEvents btn2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn0 As System.Windows.Forms.ToolStripButton
    Friend WithEvents sstv As System.Windows.Forms.TreeView
    Friend WithEvents btn1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsm0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnu0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btn5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tss0 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn9 As System.Windows.Forms.ToolStripButton
End Class
