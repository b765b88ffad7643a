<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFilterGrp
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
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.chkWhatRoutine = New System.Windows.Forms.CheckBox
        Me.lblReportNr = New System.Windows.Forms.Label
        Me.lblBlankMask = New System.Windows.Forms.Label
        Me.lblFormName = New System.Windows.Forms.Label
        Me.lbl0 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lkp0 = New System.Windows.Forms.Button
        Me.lbl2 = New System.Windows.Forms.Label
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.grp0.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(380, -2)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 810
        Me.lblFormNum.Text = "7.90.01.000"
        '
        'cmd0
        '
        Me.cmd0.Enabled = False
        Me.cmd0.Location = New System.Drawing.Point(361, 49)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(109, 25)
        Me.cmd0.TabIndex = 0
        Me.cmd0.Text = "&OK"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd1.Location = New System.Drawing.Point(361, 20)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(109, 25)
        Me.cmd1.TabIndex = 1
        Me.cmd1.Text = "&Cancel"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'chkWhatRoutine
        '
        Me.chkWhatRoutine.AutoSize = True
        Me.chkWhatRoutine.Checked = True
        Me.chkWhatRoutine.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWhatRoutine.Location = New System.Drawing.Point(474, 151)
        Me.chkWhatRoutine.Name = "chkWhatRoutine"
        Me.chkWhatRoutine.Size = New System.Drawing.Size(107, 17)
        Me.chkWhatRoutine.TabIndex = 519
        Me.chkWhatRoutine.Text = "chkWhatRoutine"
        Me.chkWhatRoutine.UseVisualStyleBackColor = True
        '
        'lblReportNr
        '
        Me.lblReportNr.AutoSize = True
        Me.lblReportNr.Location = New System.Drawing.Point(484, 85)
        Me.lblReportNr.Name = "lblReportNr"
        Me.lblReportNr.Size = New System.Drawing.Size(53, 13)
        Me.lblReportNr.TabIndex = 811
        Me.lblReportNr.Text = "Report Nr"
        '
        'lblBlankMask
        '
        Me.lblBlankMask.AutoSize = True
        Me.lblBlankMask.Location = New System.Drawing.Point(484, 112)
        Me.lblBlankMask.Name = "lblBlankMask"
        Me.lblBlankMask.Size = New System.Drawing.Size(63, 13)
        Me.lblBlankMask.TabIndex = 812
        Me.lblBlankMask.Text = "Blank Mask"
        '
        'lblFormName
        '
        Me.lblFormName.AutoSize = True
        Me.lblFormName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormName.Location = New System.Drawing.Point(263, 106)
        Me.lblFormName.Name = "lblFormName"
        Me.lblFormName.Size = New System.Drawing.Size(92, 20)
        Me.lblFormName.TabIndex = 813
        Me.lblFormName.Text = "Form Name"
        Me.lblFormName.Visible = False
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(25, 22)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(39, 13)
        Me.lbl0.TabIndex = 473
        Me.lbl0.Text = "&Group:"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(130, 18)
        Me.txt0.MaxLength = 3
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(90, 20)
        Me.txt0.TabIndex = 0
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(196, 43)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 445
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(25, 47)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(82, 13)
        Me.lbl2.TabIndex = 0
        Me.lbl2.Text = "Bookingdate to:"
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(130, 43)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(66, 20)
        Me.msk0.TabIndex = 2
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(223, 21)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(16, 13)
        Me.lbl1.TabIndex = 520
        Me.lbl1.Text = "to"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(243, 18)
        Me.txt1.MaxLength = 3
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(90, 20)
        Me.txt1.TabIndex = 1
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.txt1)
        Me.grp0.Controls.Add(Me.lbl1)
        Me.grp0.Controls.Add(Me.msk0)
        Me.grp0.Controls.Add(Me.lbl2)
        Me.grp0.Controls.Add(Me.lkp0)
        Me.grp0.Controls.Add(Me.txt0)
        Me.grp0.Controls.Add(Me.lbl0)
        Me.grp0.Location = New System.Drawing.Point(14, 13)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(341, 76)
        Me.grp0.TabIndex = 531
        Me.grp0.TabStop = False
        Me.grp0.Text = "Filter"
        '
        'frmFilterGrp
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd1
        Me.ClientSize = New System.Drawing.Size(473, 94)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblFormName)
        Me.Controls.Add(Me.lblBlankMask)
        Me.Controls.Add(Me.lblReportNr)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.chkWhatRoutine)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.grp0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFilterGrp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Filter Group/Bookingdate"
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents chkWhatRoutine As System.Windows.Forms.CheckBox
    Friend WithEvents lblReportNr As System.Windows.Forms.Label
    Friend WithEvents lblBlankMask As System.Windows.Forms.Label
    Friend WithEvents lblFormName As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
End Class
