<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBookingGroups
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
        Me.lblFormNum = New System.Windows.Forms.Label()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd4 = New System.Windows.Forms.Button()
        Me.cmd5 = New System.Windows.Forms.Button()
        Me.lst = New System.Windows.Forms.ListBox()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.chk0 = New System.Windows.Forms.CheckBox()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lblOption = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(407, 0)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 924
        Me.lblFormNum.Text = "7.80.12.000"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(546, 183)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(41, 13)
        Me.lbl0.TabIndex = 820
        Me.lbl0.Text = "Count :"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(10, 28)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(39, 13)
        Me.lbl2.TabIndex = 823
        Me.lbl2.Text = "&Group:"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(10, 54)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(66, 13)
        Me.lbl1.TabIndex = 826
        Me.lbl1.Text = "Descript&ion :"
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(905, 74)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(109, 25)
        Me.cmd2.TabIndex = 810
        Me.cmd2.Text = "&Edit"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(905, 105)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(109, 25)
        Me.cmd3.TabIndex = 811
        Me.cmd3.Text = "&Delete"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Location = New System.Drawing.Point(905, 12)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(109, 25)
        Me.cmd0.TabIndex = 812
        Me.cmd0.Text = "C&lose"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(905, 43)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(109, 25)
        Me.cmd1.TabIndex = 813
        Me.cmd1.Text = "&Add"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd4.Location = New System.Drawing.Point(372, 16)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(109, 25)
        Me.cmd4.TabIndex = 4
        Me.cmd4.Text = "&Cancel"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'cmd5
        '
        Me.cmd5.Enabled = False
        Me.cmd5.Location = New System.Drawing.Point(372, 47)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(109, 25)
        Me.cmd5.TabIndex = 3
        Me.cmd5.Text = "S&ave"
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'lst
        '
        Me.lst.FormattingEnabled = True
        Me.lst.Location = New System.Drawing.Point(546, 12)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(337, 160)
        Me.lst.TabIndex = 816
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(616, 183)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(13, 13)
        Me.lblCount.TabIndex = 821
        Me.lblCount.Text = "0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txt0
        '
        Me.txt0.Enabled = False
        Me.txt0.Location = New System.Drawing.Point(103, 24)
        Me.txt0.MaxLength = 3
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(102, 20)
        Me.txt0.TabIndex = 1
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(211, 28)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(100, 17)
        Me.chk0.TabIndex = 824
        Me.chk0.Text = "C&urrency Group"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(103, 50)
        Me.txt1.MaxLength = 30
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(247, 20)
        Me.txt1.TabIndex = 2
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(488, 82)
        Me.ShapeContainer1.TabIndex = 827
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape1
        '
        Me.LineShape1.BorderWidth = 3
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 540
        Me.LineShape1.X2 = 1016
        Me.LineShape1.Y1 = 221
        Me.LineShape1.Y2 = 221
        '
        'lblOption
        '
        Me.lblOption.AutoSize = True
        Me.lblOption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOption.Location = New System.Drawing.Point(501, 176)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Size = New System.Drawing.Size(40, 15)
        Me.lblOption.TabIndex = 925
        Me.lblOption.Tag = "0"
        Me.lblOption.Text = "Option"
        '
        'frmBookingGroups
        '
        Me.AcceptButton = Me.cmd5
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd4
        Me.ClientSize = New System.Drawing.Size(488, 82)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblOption)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.chk0)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.lst)
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBookingGroups"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Booking Groups"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents lblOption As System.Windows.Forms.Label
End Class
