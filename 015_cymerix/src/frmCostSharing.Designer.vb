<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCostSharing
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents lblFormNum As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCostSharing))
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.imglst = New System.Windows.Forms.ImageList(Me.components)
        Me.lv0 = New System.Windows.Forms.ListView
        Me.lv1 = New System.Windows.Forms.ListView
        Me.mnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnu0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnu2 = New System.Windows.Forms.ToolStripMenuItem
        Me.tv = New System.Windows.Forms.TreeView
        Me.mnu.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(568, 2)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 901
        Me.lblFormNum.Text = "7.80.03.006"
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(517, 458)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(124, 25)
        Me.cmd0.TabIndex = 900
        Me.cmd0.Text = "C&lose"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(387, 458)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(124, 25)
        Me.cmd1.TabIndex = 899
        Me.cmd1.Text = "S&ave"
        Me.cmd1.UseVisualStyleBackColor = True
        Me.cmd1.Visible = False
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(12, 10)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(73, 13)
        Me.lbl0.TabIndex = 902
        Me.lbl0.Text = "Percent View:"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(372, 9)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(65, 13)
        Me.lbl1.TabIndex = 903
        Me.lbl1.Text = "Cost Center:"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(372, 236)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(65, 13)
        Me.lbl2.TabIndex = 904
        Me.lbl2.Text = "Cost Object:"
        '
        'imglst
        '
        Me.imglst.ImageStream = CType(resources.GetObject("imglst.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglst.TransparentColor = System.Drawing.Color.Transparent
        Me.imglst.Images.SetKeyName(0, "book_reportHS.png")
        Me.imglst.Images.SetKeyName(1, "DataContainer_MoveNextHS.png")
        Me.imglst.Images.SetKeyName(2, "DataContainer_NewRecordHS.png")
        '
        'lv0
        '
        Me.lv0.FullRowSelect = True
        Me.lv0.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lv0.Location = New System.Drawing.Point(372, 25)
        Me.lv0.Name = "lv0"
        Me.lv0.Size = New System.Drawing.Size(269, 208)
        Me.lv0.TabIndex = 908
        Me.lv0.UseCompatibleStateImageBehavior = False
        Me.lv0.View = System.Windows.Forms.View.Details
        '
        'lv1
        '
        Me.lv1.AllowDrop = True
        Me.lv1.FullRowSelect = True
        Me.lv1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lv1.Location = New System.Drawing.Point(372, 252)
        Me.lv1.Name = "lv1"
        Me.lv1.Size = New System.Drawing.Size(269, 195)
        Me.lv1.TabIndex = 909
        Me.lv1.UseCompatibleStateImageBehavior = False
        Me.lv1.View = System.Windows.Forms.View.Details
        '
        'mnu
        '
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu0, Me.mnu1, Me.mnu2})
        Me.mnu.Name = "cms"
        Me.mnu.Size = New System.Drawing.Size(117, 70)
        '
        'mnu0
        '
        Me.mnu0.Name = "mnu0"
        Me.mnu0.Size = New System.Drawing.Size(116, 22)
        Me.mnu0.Text = "Add"
        Me.mnu0.Visible = False
        '
        'mnu1
        '
        Me.mnu1.Name = "mnu1"
        Me.mnu1.Size = New System.Drawing.Size(116, 22)
        Me.mnu1.Text = "Edit"
        '
        'mnu2
        '
        Me.mnu2.Name = "mnu2"
        Me.mnu2.Size = New System.Drawing.Size(116, 22)
        Me.mnu2.Text = "Delete"
        '
        'tv
        '
        Me.tv.AllowDrop = True
        Me.tv.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tv.CheckBoxes = True
        Me.tv.HideSelection = False
        Me.tv.ImageIndex = 0
        Me.tv.ImageList = Me.imglst
        Me.tv.Location = New System.Drawing.Point(9, 25)
        Me.tv.Name = "tv"
        Me.tv.SelectedImageIndex = 0
        Me.tv.ShowLines = False
        Me.tv.Size = New System.Drawing.Size(357, 422)
        Me.tv.TabIndex = 911
        '
        'frmCostSharing
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(653, 488)
        Me.ControlBox = False
        Me.Controls.Add(Me.tv)
        Me.Controls.Add(Me.lv1)
        Me.Controls.Add(Me.lv0)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCostSharing"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cost Sharing"
        Me.mnu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents imglst As System.Windows.Forms.ImageList
    Friend WithEvents lv0 As System.Windows.Forms.ListView
    Friend WithEvents lv1 As System.Windows.Forms.ListView
    Friend WithEvents mnu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnu0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tv As System.Windows.Forms.TreeView
#End Region 
End Class
