<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCostObjects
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.chkLoad = New System.Windows.Forms.CheckBox()
        Me.lblOption = New System.Windows.Forms.Label()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.lblFormNum = New System.Windows.Forms.Label()
        Me.grd0 = New System.Windows.Forms.DataGridView()
        CType(Me.grd0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkLoad
        '
        Me.chkLoad.AutoSize = True
        Me.chkLoad.Location = New System.Drawing.Point(375, 261)
        Me.chkLoad.Name = "chkLoad"
        Me.chkLoad.Size = New System.Drawing.Size(50, 17)
        Me.chkLoad.TabIndex = 272
        Me.chkLoad.Text = "Load"
        Me.chkLoad.UseVisualStyleBackColor = True
        Me.chkLoad.Visible = False
        '
        'lblOption
        '
        Me.lblOption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOption.Location = New System.Drawing.Point(372, 281)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Size = New System.Drawing.Size(53, 19)
        Me.lblOption.TabIndex = 271
        Me.lblOption.Text = "Option"
        Me.lblOption.Visible = False
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(375, 47)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 270
        Me.cmd1.Text = "&Select"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(375, 17)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 269
        Me.cmd0.Text = "C&lose"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'lblFormNum
        '
        Me.lblFormNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(411, 1)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 267
        Me.lblFormNum.Text = "6.81.08.000"
        '
        'grd0
        '
        Me.grd0.AllowUserToAddRows = False
        Me.grd0.AllowUserToDeleteRows = False
        Me.grd0.AllowUserToOrderColumns = True
        Me.grd0.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd0.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grd0.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd0.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grd0.Location = New System.Drawing.Point(12, 12)
        Me.grd0.MultiSelect = False
        Me.grd0.Name = "grd0"
        Me.grd0.ReadOnly = True
        Me.grd0.RowHeadersWidth = 25
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd0.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grd0.RowTemplate.Height = 18
        Me.grd0.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd0.ShowCellToolTips = False
        Me.grd0.Size = New System.Drawing.Size(357, 342)
        Me.grd0.TabIndex = 288
        '
        'frmCostObjectsAP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(496, 366)
        Me.Controls.Add(Me.grd0)
        Me.Controls.Add(Me.chkLoad)
        Me.Controls.Add(Me.lblOption)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.lblFormNum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCostObjectsAP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cost Objects"
        CType(Me.grd0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkLoad As System.Windows.Forms.CheckBox
    Friend WithEvents lblOption As System.Windows.Forms.Label
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents grd0 As System.Windows.Forms.DataGridView
End Class
