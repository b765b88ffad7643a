<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCCO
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
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lkp0 = New System.Windows.Forms.Button
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lkp1 = New System.Windows.Forms.Button
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lkpInfo0 = New System.Windows.Forms.Label
        Me.lkpInfo1 = New System.Windows.Forms.Label
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.lblDVAT0 = New System.Windows.Forms.Label
        Me.lblDVAT1 = New System.Windows.Forms.Label
        Me.lblDVAT2 = New System.Windows.Forms.Label
        Me.chkLoad = New System.Windows.Forms.CheckBox
        Me.chkDirty = New System.Windows.Forms.CheckBox
        Me.lblStatus = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblFormNum
        '
        Me.lblFormNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(497, 9)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 0
        Me.lblFormNum.Text = "5.10.07.000"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(12, 12)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(76, 13)
        Me.lbl0.TabIndex = 1
        Me.lbl0.Text = "Main Account:"
        '
        'lbl1
        '
        Me.lbl1.Location = New System.Drawing.Point(102, 12)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(359, 13)
        Me.lbl1.TabIndex = 2
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(12, 41)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(65, 13)
        Me.lbl2.TabIndex = 3
        Me.lbl2.Text = "Cost C&enter:"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(12, 64)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(65, 13)
        Me.lbl3.TabIndex = 4
        Me.lbl3.Text = "Cost O&bject:"
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(199, 38)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 226
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(105, 38)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(91, 20)
        Me.txt0.TabIndex = 225
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(199, 61)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 228
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(105, 61)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(91, 20)
        Me.txt1.TabIndex = 227
        '
        'lkpInfo0
        '
        Me.lkpInfo0.Location = New System.Drawing.Point(228, 42)
        Me.lkpInfo0.Name = "lkpInfo0"
        Me.lkpInfo0.Size = New System.Drawing.Size(233, 16)
        Me.lkpInfo0.TabIndex = 229
        '
        'lkpInfo1
        '
        Me.lkpInfo1.Location = New System.Drawing.Point(228, 64)
        Me.lkpInfo1.Name = "lkpInfo1"
        Me.lkpInfo1.Size = New System.Drawing.Size(233, 13)
        Me.lkpInfo1.TabIndex = 230
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(467, 26)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 263
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(467, 57)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 264
        Me.cmd1.Text = "S&ave"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'lblDVAT0
        '
        Me.lblDVAT0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDVAT0.Location = New System.Drawing.Point(105, 146)
        Me.lblDVAT0.Name = "lblDVAT0"
        Me.lblDVAT0.Size = New System.Drawing.Size(100, 13)
        Me.lblDVAT0.TabIndex = 265
        '
        'lblDVAT1
        '
        Me.lblDVAT1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDVAT1.Location = New System.Drawing.Point(105, 159)
        Me.lblDVAT1.Name = "lblDVAT1"
        Me.lblDVAT1.Size = New System.Drawing.Size(100, 13)
        Me.lblDVAT1.TabIndex = 266
        '
        'lblDVAT2
        '
        Me.lblDVAT2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDVAT2.Location = New System.Drawing.Point(105, 172)
        Me.lblDVAT2.Name = "lblDVAT2"
        Me.lblDVAT2.Size = New System.Drawing.Size(100, 16)
        Me.lblDVAT2.TabIndex = 267
        '
        'chkLoad
        '
        Me.chkLoad.AutoSize = True
        Me.chkLoad.Location = New System.Drawing.Point(326, 146)
        Me.chkLoad.Name = "chkLoad"
        Me.chkLoad.Size = New System.Drawing.Size(50, 17)
        Me.chkLoad.TabIndex = 268
        Me.chkLoad.Text = "Load"
        Me.chkLoad.UseVisualStyleBackColor = True
        '
        'chkDirty
        '
        Me.chkDirty.AutoSize = True
        Me.chkDirty.Location = New System.Drawing.Point(326, 159)
        Me.chkDirty.Name = "chkDirty"
        Me.chkDirty.Size = New System.Drawing.Size(47, 17)
        Me.chkDirty.TabIndex = 269
        Me.chkDirty.Text = "Dirty"
        Me.chkDirty.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus.Location = New System.Drawing.Point(323, 175)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(84, 13)
        Me.lblStatus.TabIndex = 270
        '
        'frmCCCOAR
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(593, 90)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.chkDirty)
        Me.Controls.Add(Me.chkLoad)
        Me.Controls.Add(Me.lblDVAT2)
        Me.Controls.Add(Me.lblDVAT1)
        Me.Controls.Add(Me.lblDVAT0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.lkpInfo1)
        Me.Controls.Add(Me.lkpInfo0)
        Me.Controls.Add(Me.lkp1)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lkp0)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.lblFormNum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCCCOAR"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cost Center and Cost Object"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lkpInfo0 As System.Windows.Forms.Label
    Friend WithEvents lkpInfo1 As System.Windows.Forms.Label
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents lblDVAT0 As System.Windows.Forms.Label
    Friend WithEvents lblDVAT1 As System.Windows.Forms.Label
    Friend WithEvents lblDVAT2 As System.Windows.Forms.Label
    Friend WithEvents chkLoad As System.Windows.Forms.CheckBox
    Friend WithEvents chkDirty As System.Windows.Forms.CheckBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
