<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBeginBalances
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grd0 = New System.Windows.Forms.DataGridView
        Me.cmd2 = New System.Windows.Forms.Button
        Me.cmd3 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl0 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.lbl5 = New System.Windows.Forms.Label
        Me.lbl6 = New System.Windows.Forms.Label
        Me.lbl7 = New System.Windows.Forms.Label
        Me.msk1 = New System.Windows.Forms.MaskedTextBox
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.lblOldVal = New System.Windows.Forms.Label
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.lblVal0 = New System.Windows.Forms.TextBox
        Me.lblVal1 = New System.Windows.Forms.TextBox
        Me.lblVal2 = New System.Windows.Forms.TextBox
        CType(Me.grd0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grd0
        '
        Me.grd0.AllowUserToAddRows = False
        Me.grd0.AllowUserToDeleteRows = False
        Me.grd0.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd0.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd0.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd0.Location = New System.Drawing.Point(3, 4)
        Me.grd0.Name = "grd0"
        Me.grd0.RowHeadersWidth = 18
        Me.grd0.Size = New System.Drawing.Size(564, 375)
        Me.grd0.TabIndex = 805
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(649, 32)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(109, 25)
        Me.cmd2.TabIndex = 806
        Me.cmd2.Text = "C&lose"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(649, 63)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(109, 25)
        Me.cmd3.TabIndex = 807
        Me.cmd3.Text = "S&ave"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Enabled = False
        Me.cmd0.Location = New System.Drawing.Point(484, 4)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(109, 25)
        Me.cmd0.TabIndex = 808
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        Me.cmd0.Visible = False
        '
        'cmd1
        '
        Me.cmd1.Enabled = False
        Me.cmd1.Location = New System.Drawing.Point(484, 35)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(109, 25)
        Me.cmd1.TabIndex = 809
        Me.cmd1.Text = "OK"
        Me.cmd1.UseVisualStyleBackColor = True
        Me.cmd1.Visible = False
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(108, 404)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(316, 20)
        Me.txt1.TabIndex = 810
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(15, 408)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(73, 13)
        Me.lbl4.TabIndex = 811
        Me.lbl4.Text = "Booking Text:"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Enabled = False
        Me.lbl0.Location = New System.Drawing.Point(31, 16)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(47, 13)
        Me.lbl0.TabIndex = 813
        Me.lbl0.Text = "Account"
        Me.lbl0.Visible = False
        '
        'txt0
        '
        Me.txt0.Enabled = False
        Me.txt0.Location = New System.Drawing.Point(13, 32)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(82, 20)
        Me.txt0.TabIndex = 812
        Me.txt0.Visible = False
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Enabled = False
        Me.lbl1.Location = New System.Drawing.Point(104, 16)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(71, 13)
        Me.lbl1.TabIndex = 815
        Me.lbl1.Text = "Debit Amount"
        Me.lbl1.Visible = False
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Enabled = False
        Me.lbl2.Location = New System.Drawing.Point(188, 16)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(73, 13)
        Me.lbl2.TabIndex = 817
        Me.lbl2.Text = "Credit Amount"
        Me.lbl2.Visible = False
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(15, 382)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(41, 13)
        Me.lbl3.TabIndex = 818
        Me.lbl3.Text = "Count :"
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(108, 382)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(13, 13)
        Me.lblCount.TabIndex = 819
        Me.lblCount.Text = "0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(573, 125)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(65, 13)
        Me.lbl5.TabIndex = 820
        Me.lbl5.Text = "Total Debit :"
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(573, 151)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(67, 13)
        Me.lbl6.TabIndex = 821
        Me.lbl6.Text = "Total Credit :"
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(573, 181)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(52, 13)
        Me.lbl7.TabIndex = 822
        Me.lbl7.Text = "Balance :"
        Me.lbl7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'msk1
        '
        Me.msk1.Enabled = False
        Me.msk1.Location = New System.Drawing.Point(189, 32)
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(72, 20)
        Me.msk1.TabIndex = 889
        Me.msk1.ValidatingType = GetType(Date)
        Me.msk1.Visible = False
        '
        'msk0
        '
        Me.msk0.Enabled = False
        Me.msk0.Location = New System.Drawing.Point(101, 32)
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(72, 20)
        Me.msk0.TabIndex = 888
        Me.msk0.ValidatingType = GetType(Date)
        Me.msk0.Visible = False
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(775, 430)
        Me.ShapeContainer1.TabIndex = 890
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape2
        '
        Me.LineShape2.BorderWidth = 2
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 647
        Me.LineShape2.X2 = 770
        Me.LineShape2.Y1 = 199
        Me.LineShape2.Y2 = 199
        '
        'LineShape1
        '
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 647
        Me.LineShape1.X2 = 770
        Me.LineShape1.Y1 = 174
        Me.LineShape1.Y2 = 174
        '
        'lblOldVal
        '
        Me.lblOldVal.AutoSize = True
        Me.lblOldVal.Location = New System.Drawing.Point(812, 344)
        Me.lblOldVal.Name = "lblOldVal"
        Me.lblOldVal.Size = New System.Drawing.Size(50, 13)
        Me.lblOldVal.TabIndex = 894
        Me.lblOldVal.Text = "OldValue"
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(652, 0)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 895
        Me.lblFormNum.Text = "7.10.03.000"
        '
        'lblVal0
        '
        Me.lblVal0.BackColor = System.Drawing.SystemColors.Control
        Me.lblVal0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblVal0.Location = New System.Drawing.Point(652, 125)
        Me.lblVal0.Name = "lblVal0"
        Me.lblVal0.Size = New System.Drawing.Size(106, 13)
        Me.lblVal0.TabIndex = 896
        Me.lblVal0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVal1
        '
        Me.lblVal1.BackColor = System.Drawing.SystemColors.Control
        Me.lblVal1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblVal1.Location = New System.Drawing.Point(652, 151)
        Me.lblVal1.Name = "lblVal1"
        Me.lblVal1.Size = New System.Drawing.Size(106, 13)
        Me.lblVal1.TabIndex = 897
        Me.lblVal1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVal2
        '
        Me.lblVal2.BackColor = System.Drawing.SystemColors.Control
        Me.lblVal2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblVal2.Location = New System.Drawing.Point(652, 181)
        Me.lblVal2.Name = "lblVal2"
        Me.lblVal2.Size = New System.Drawing.Size(106, 13)
        Me.lblVal2.TabIndex = 898
        Me.lblVal2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmBeginBalances
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(775, 430)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblVal2)
        Me.Controls.Add(Me.lblVal1)
        Me.Controls.Add(Me.lblVal0)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.lblOldVal)
        Me.Controls.Add(Me.msk1)
        Me.Controls.Add(Me.msk0)
        Me.Controls.Add(Me.lbl7)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.grd0)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBeginBalances"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Beginning Balances"
        CType(Me.grd0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grd0 As System.Windows.Forms.DataGridView
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents lblOldVal As System.Windows.Forms.Label
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents lblVal0 As System.Windows.Forms.TextBox
    Friend WithEvents lblVal1 As System.Windows.Forms.TextBox
    Friend WithEvents lblVal2 As System.Windows.Forms.TextBox
End Class
