<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCO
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
        Me.lblOption = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblMode = New System.Windows.Forms.Label
        Me.lblBlankMask = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lst = New System.Windows.Forms.ListBox
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblOption
        '
        Me.lblOption.AutoSize = True
        Me.lblOption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOption.Location = New System.Drawing.Point(466, 254)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Size = New System.Drawing.Size(40, 15)
        Me.lblOption.TabIndex = 852
        Me.lblOption.Tag = "0"
        Me.lblOption.Text = "Option"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLocation.Location = New System.Drawing.Point(466, 225)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(50, 15)
        Me.lblLocation.TabIndex = 851
        Me.lblLocation.Tag = "0"
        Me.lblLocation.Text = "Location"
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMode.Location = New System.Drawing.Point(466, 201)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(36, 15)
        Me.lblMode.TabIndex = 850
        Me.lblMode.Tag = "0"
        Me.lblMode.Text = "Mode"
        '
        'lblBlankMask
        '
        Me.lblBlankMask.AutoSize = True
        Me.lblBlankMask.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBlankMask.Location = New System.Drawing.Point(446, 179)
        Me.lblBlankMask.Name = "lblBlankMask"
        Me.lblBlankMask.Size = New System.Drawing.Size(2, 15)
        Me.lblBlankMask.TabIndex = 849
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(84, 297)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(13, 13)
        Me.lblCount.TabIndex = 848
        Me.lblCount.Text = "0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(14, 297)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(41, 13)
        Me.lbl0.TabIndex = 847
        Me.lbl0.Text = "Count :"
        '
        'lst
        '
        Me.lst.FormattingEnabled = True
        Me.lst.Location = New System.Drawing.Point(12, 12)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(288, 277)
        Me.lst.TabIndex = 846
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(361, 1)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 845
        Me.lblFormNum.Text = "7.81.00.002"
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(307, 56)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(130, 25)
        Me.cmd1.TabIndex = 844
        Me.cmd1.Text = "&Select"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(307, 22)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(130, 25)
        Me.cmd0.TabIndex = 843
        Me.cmd0.Text = "&Close"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'frmCO
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(442, 317)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblOption)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.lblBlankMask)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCO"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cost Objects"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblOption As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents lblBlankMask As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
End Class
