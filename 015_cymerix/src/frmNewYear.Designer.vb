<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewYear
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
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.msk1 = New System.Windows.Forms.MaskedTextBox()
        Me.msk0 = New System.Windows.Forms.MaskedTextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.chkCalc = New System.Windows.Forms.CheckBox()
        Me.chkOption = New System.Windows.Forms.CheckBox()
        Me.lblNr = New System.Windows.Forms.Label()
        Me.lblPresent = New System.Windows.Forms.Label()
        Me.lblBlankMask = New System.Windows.Forms.Label()
        Me.grp0.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(469, 3)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 852
        Me.lblFormNum.Text = "7.10.01.000"
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.Label11)
        Me.grp0.Controls.Add(Me.Label10)
        Me.grp0.Controls.Add(Me.msk1)
        Me.grp0.Controls.Add(Me.msk0)
        Me.grp0.Controls.Add(Me.lbl1)
        Me.grp0.Controls.Add(Me.txt1)
        Me.grp0.Controls.Add(Me.txt0)
        Me.grp0.Controls.Add(Me.lbl4)
        Me.grp0.Controls.Add(Me.lbl3)
        Me.grp0.Controls.Add(Me.lbl2)
        Me.grp0.Controls.Add(Me.lbl0)
        Me.grp0.Location = New System.Drawing.Point(7, 12)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(396, 144)
        Me.grp0.TabIndex = 0
        Me.grp0.TabStop = False
        Me.grp0.Text = " New Accounting Year "
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(226, 93)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(0, 13)
        Me.Label11.TabIndex = 889
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(226, 69)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 13)
        Me.Label10.TabIndex = 888
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(146, 90)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(72, 20)
        Me.msk1.TabIndex = 2
        Me.msk1.ValidatingType = GetType(Date)
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(146, 65)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(72, 20)
        Me.msk0.TabIndex = 1
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(148, 49)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(62, 13)
        Me.lbl1.TabIndex = 885
        Me.lbl1.Text = "(MM.YYYY)"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(146, 113)
        Me.txt1.MaxLength = 2
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(37, 20)
        Me.txt1.TabIndex = 3
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(146, 23)
        Me.txt0.MaxLength = 4
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(50, 20)
        Me.txt0.TabIndex = 0
        Me.txt0.Tag = "4"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(37, 117)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(48, 13)
        Me.lbl4.TabIndex = 474
        Me.lbl4.Text = "&Periods :"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(37, 93)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(102, 13)
        Me.lbl3.TabIndex = 475
        Me.lbl3.Text = "Calendar Year &End :"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(37, 69)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(103, 13)
        Me.lbl2.TabIndex = 0
        Me.lbl2.Text = "Calendar year &Start :"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(37, 27)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(35, 13)
        Me.lbl0.TabIndex = 473
        Me.lbl0.Text = "Year :"
        Me.lbl0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(411, 69)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(130, 25)
        Me.cmd1.TabIndex = 2
        Me.cmd1.Text = "C&reate"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(411, 33)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(130, 25)
        Me.cmd0.TabIndex = 1
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.Label17)
        Me.grp1.Controls.Add(Me.Label16)
        Me.grp1.Controls.Add(Me.Label15)
        Me.grp1.Controls.Add(Me.Label14)
        Me.grp1.Controls.Add(Me.Label13)
        Me.grp1.Controls.Add(Me.Label12)
        Me.grp1.Controls.Add(Me.lbl8)
        Me.grp1.Controls.Add(Me.lbl7)
        Me.grp1.Controls.Add(Me.lbl6)
        Me.grp1.Controls.Add(Me.lbl5)
        Me.grp1.Location = New System.Drawing.Point(7, 175)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(396, 129)
        Me.grp1.TabIndex = 853
        Me.grp1.TabStop = False
        Me.grp1.Text = " Current Accounting Year "
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(148, 104)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(0, 13)
        Me.Label17.TabIndex = 894
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(226, 75)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(0, 13)
        Me.Label16.TabIndex = 893
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(148, 75)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(0, 13)
        Me.Label15.TabIndex = 892
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(226, 55)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(0, 13)
        Me.Label14.TabIndex = 891
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(148, 55)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(0, 13)
        Me.Label13.TabIndex = 890
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(148, 27)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(0, 13)
        Me.Label12.TabIndex = 889
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(37, 104)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(45, 13)
        Me.lbl8.TabIndex = 474
        Me.lbl8.Text = "Periods:"
        Me.lbl8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(37, 75)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(77, 13)
        Me.lbl7.TabIndex = 475
        Me.lbl7.Text = "Calendar End :"
        Me.lbl7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(37, 55)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(80, 13)
        Me.lbl6.TabIndex = 0
        Me.lbl6.Text = "Calendar Start :"
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(37, 27)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(35, 13)
        Me.lbl5.TabIndex = 473
        Me.lbl5.Text = "Year :"
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkCalc
        '
        Me.chkCalc.AutoSize = True
        Me.chkCalc.Location = New System.Drawing.Point(444, 129)
        Me.chkCalc.Name = "chkCalc"
        Me.chkCalc.Size = New System.Drawing.Size(70, 17)
        Me.chkCalc.TabIndex = 879
        Me.chkCalc.Text = "Calculate"
        Me.chkCalc.UseVisualStyleBackColor = True
        Me.chkCalc.Visible = False
        '
        'chkOption
        '
        Me.chkOption.AutoSize = True
        Me.chkOption.Location = New System.Drawing.Point(579, 177)
        Me.chkOption.Name = "chkOption"
        Me.chkOption.Size = New System.Drawing.Size(57, 17)
        Me.chkOption.TabIndex = 880
        Me.chkOption.Text = "Option"
        Me.chkOption.UseVisualStyleBackColor = True
        '
        'lblNr
        '
        Me.lblNr.AutoSize = True
        Me.lblNr.Location = New System.Drawing.Point(576, 209)
        Me.lblNr.Name = "lblNr"
        Me.lblNr.Size = New System.Drawing.Size(18, 13)
        Me.lblNr.TabIndex = 881
        Me.lblNr.Text = "Nr"
        '
        'lblPresent
        '
        Me.lblPresent.AutoSize = True
        Me.lblPresent.Location = New System.Drawing.Point(623, 245)
        Me.lblPresent.Name = "lblPresent"
        Me.lblPresent.Size = New System.Drawing.Size(43, 13)
        Me.lblPresent.TabIndex = 882
        Me.lblPresent.Text = "Present"
        '
        'lblBlankMask
        '
        Me.lblBlankMask.AutoSize = True
        Me.lblBlankMask.Location = New System.Drawing.Point(607, 222)
        Me.lblBlankMask.Name = "lblBlankMask"
        Me.lblBlankMask.Size = New System.Drawing.Size(63, 13)
        Me.lblBlankMask.TabIndex = 883
        Me.lblBlankMask.Text = "Blank Mask"
        '
        'frmNewYear
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(553, 312)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblBlankMask)
        Me.Controls.Add(Me.lblPresent)
        Me.Controls.Add(Me.lblNr)
        Me.Controls.Add(Me.chkOption)
        Me.Controls.Add(Me.chkCalc)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewYear"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Create New Accounting Year"
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents chkCalc As System.Windows.Forms.CheckBox
    Friend WithEvents chkOption As System.Windows.Forms.CheckBox
    Friend WithEvents lblNr As System.Windows.Forms.Label
    Friend WithEvents lblPresent As System.Windows.Forms.Label
    Friend WithEvents lblBlankMask As System.Windows.Forms.Label
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
