<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCurrRate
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
        Me.cmd6 = New System.Windows.Forms.Button
        Me.cmd5 = New System.Windows.Forms.Button
        Me.cbo1 = New System.Windows.Forms.ComboBox
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.pnl = New System.Windows.Forms.Panel
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.lkp0 = New System.Windows.Forms.Button
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd2 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd4 = New System.Windows.Forms.Button
        Me.cmd3 = New System.Windows.Forms.Button
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lst = New System.Windows.Forms.ListBox
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.lblOption = New System.Windows.Forms.Label
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblMode = New System.Windows.Forms.Label
        Me.lblBlankMask = New System.Windows.Forms.Label
        Me.pnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(362, -1)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 925
        Me.lblFormNum.Text = "7.80.20.000"
        '
        'cmd6
        '
        Me.cmd6.Location = New System.Drawing.Point(312, 37)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(115, 25)
        Me.cmd6.TabIndex = 4
        Me.cmd6.Text = "S&ave"
        Me.cmd6.UseVisualStyleBackColor = True
        '
        'cmd5
        '
        Me.cmd5.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd5.Location = New System.Drawing.Point(312, 6)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(115, 25)
        Me.cmd5.TabIndex = 874
        Me.cmd5.Text = "&Cancel"
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(98, 32)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(72, 21)
        Me.cbo1.TabIndex = 1
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(98, 6)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(72, 21)
        Me.cbo0.TabIndex = 0
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(3, 87)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(84, 13)
        Me.lbl4.TabIndex = 863
        Me.lbl4.Text = "Exchange Rate:"
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(582, 190)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(13, 13)
        Me.lblCount.TabIndex = 928
        Me.lblCount.Text = "0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(98, 83)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(160, 20)
        Me.txt0.TabIndex = 3
        Me.txt0.Tag = "594"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(3, 62)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(78, 13)
        Me.lbl3.TabIndex = 857
        Me.lbl3.Text = "Currency-Date:"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(3, 36)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(84, 13)
        Me.lbl2.TabIndex = 855
        Me.lbl2.Text = "Currency-Group:"
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.msk0)
        Me.pnl.Controls.Add(Me.lkp0)
        Me.pnl.Controls.Add(Me.chk0)
        Me.pnl.Controls.Add(Me.cmd6)
        Me.pnl.Controls.Add(Me.cmd5)
        Me.pnl.Controls.Add(Me.cbo1)
        Me.pnl.Controls.Add(Me.cbo0)
        Me.pnl.Controls.Add(Me.lbl4)
        Me.pnl.Controls.Add(Me.txt0)
        Me.pnl.Controls.Add(Me.lbl3)
        Me.pnl.Controls.Add(Me.lbl2)
        Me.pnl.Controls.Add(Me.lbl1)
        Me.pnl.Location = New System.Drawing.Point(12, 9)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(434, 142)
        Me.pnl.TabIndex = 934
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(98, 58)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(72, 20)
        Me.msk0.TabIndex = 2
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(170, 58)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 878
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(6, 116)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(133, 17)
        Me.chk0.TabIndex = 876
        Me.chk0.Text = "Exchange Rate Active"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(3, 10)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(52, 13)
        Me.lbl1.TabIndex = 853
        Me.lbl1.Text = "Currency:"
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(855, 43)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 25)
        Me.cmd1.TabIndex = 933
        Me.cmd1.Text = "&Select"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(855, 74)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(115, 25)
        Me.cmd2.TabIndex = 932
        Me.cmd2.Text = "&Add"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(855, 12)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 931
        Me.cmd0.Text = "C&lose"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.Location = New System.Drawing.Point(855, 136)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(115, 25)
        Me.cmd4.TabIndex = 930
        Me.cmd4.Text = "&Delete"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(855, 105)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(115, 25)
        Me.cmd3.TabIndex = 929
        Me.cmd3.Text = "&Edit"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(512, 190)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(41, 13)
        Me.lbl0.TabIndex = 927
        Me.lbl0.Text = "Count :"
        '
        'lst
        '
        Me.lst.FormattingEnabled = True
        Me.lst.Location = New System.Drawing.Point(512, 12)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(325, 173)
        Me.lst.TabIndex = 926
        '
        'LineShape1
        '
        Me.LineShape1.BorderWidth = 3
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 512
        Me.LineShape1.X2 = 988
        Me.LineShape1.Y1 = 230
        Me.LineShape1.Y2 = 230
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(443, 156)
        Me.ShapeContainer1.TabIndex = 935
        Me.ShapeContainer1.TabStop = False
        '
        'lblOption
        '
        Me.lblOption.AutoSize = True
        Me.lblOption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOption.Location = New System.Drawing.Point(532, 341)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Size = New System.Drawing.Size(40, 15)
        Me.lblOption.TabIndex = 939
        Me.lblOption.Tag = "0"
        Me.lblOption.Text = "Option"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLocation.Location = New System.Drawing.Point(532, 312)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(50, 15)
        Me.lblLocation.TabIndex = 938
        Me.lblLocation.Text = "Location"
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMode.Location = New System.Drawing.Point(532, 288)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(36, 15)
        Me.lblMode.TabIndex = 937
        Me.lblMode.Tag = "0"
        Me.lblMode.Text = "Mode"
        '
        'lblBlankMask
        '
        Me.lblBlankMask.AutoSize = True
        Me.lblBlankMask.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBlankMask.Location = New System.Drawing.Point(548, 258)
        Me.lblBlankMask.Name = "lblBlankMask"
        Me.lblBlankMask.Size = New System.Drawing.Size(65, 15)
        Me.lblBlankMask.TabIndex = 936
        Me.lblBlankMask.Text = "Blank Mask"
        '
        'frmCurrRate
        '
        Me.AcceptButton = Me.cmd6
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd5
        Me.ClientSize = New System.Drawing.Size(443, 156)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.lblOption)
        Me.Controls.Add(Me.lblLocation)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.lblBlankMask)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCurrRate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Foreign Currency Exchangerate"
        Me.pnl.ResumeLayout(False)
        Me.pnl.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents lblOption As System.Windows.Forms.Label
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents lblBlankMask As System.Windows.Forms.Label
End Class
