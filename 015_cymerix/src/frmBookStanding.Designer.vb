<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBookStanding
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
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.cmd2 = New System.Windows.Forms.Button
        Me.grd = New System.Windows.Forms.DataGridView
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lkp0 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.lblBlankMask = New System.Windows.Forms.MaskedTextBox
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.cbo1 = New System.Windows.Forms.ComboBox
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.msk1 = New System.Windows.Forms.MaskedTextBox
        Me.txt12 = New System.Windows.Forms.TextBox
        Me.txt10 = New System.Windows.Forms.TextBox
        Me.txt11 = New System.Windows.Forms.TextBox
        Me.txt9 = New System.Windows.Forms.TextBox
        Me.txt8 = New System.Windows.Forms.TextBox
        Me.txt7 = New System.Windows.Forms.TextBox
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.cboVAT = New System.Windows.Forms.ComboBox
        Me.txt6 = New System.Windows.Forms.TextBox
        Me.lblAmounts = New System.Windows.Forms.Label
        Me.lblVAT3 = New System.Windows.Forms.Label
        Me.lblVAT2 = New System.Windows.Forms.Label
        Me.lblVAT1 = New System.Windows.Forms.Label
        Me.lblVAT0 = New System.Windows.Forms.Label
        Me.lblTNr = New System.Windows.Forms.Label
        Me.lblMode = New System.Windows.Forms.Label
        Me.lblForm = New System.Windows.Forms.Label
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.lblVATPercent = New System.Windows.Forms.Label
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(267, 9)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(109, 25)
        Me.cmd2.TabIndex = 811
        Me.cmd2.Text = "Searc&h"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        DataGridViewCellStyle67.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle67.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle67.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle67
        Me.grd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.Location = New System.Drawing.Point(3, 40)
        Me.grd.Name = "grd"
        Me.grd.Size = New System.Drawing.Size(613, 334)
        Me.grd.TabIndex = 810
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(145, 11)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(72, 20)
        Me.msk0.TabIndex = 813
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(65, 15)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(60, 13)
        Me.lbl0.TabIndex = 812
        Me.lbl0.Text = "&Date Until :"
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(220, 11)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 814
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(318, 386)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(109, 25)
        Me.cmd0.TabIndex = 815
        Me.cmd0.Text = "C&lose"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Enabled = False
        Me.cmd1.Location = New System.Drawing.Point(188, 386)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(109, 25)
        Me.cmd1.TabIndex = 816
        Me.cmd1.Text = "&Book"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'lblBlankMask
        '
        Me.lblBlankMask.Location = New System.Drawing.Point(382, 11)
        Me.lblBlankMask.Mask = "00/00/0000"
        Me.lblBlankMask.Name = "lblBlankMask"
        Me.lblBlankMask.Size = New System.Drawing.Size(72, 20)
        Me.lblBlankMask.TabIndex = 851
        Me.lblBlankMask.ValidatingType = GetType(Date)
        Me.lblBlankMask.Visible = False
        '
        'cbo0
        '
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(202, 464)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(95, 21)
        Me.cbo0.TabIndex = 852
        '
        'cbo1
        '
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(202, 491)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(95, 21)
        Me.cbo1.TabIndex = 853
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(197, 545)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(102, 20)
        Me.txt4.TabIndex = 857
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(94, 522)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(308, 20)
        Me.txt3.TabIndex = 856
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(94, 499)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(102, 20)
        Me.txt1.TabIndex = 855
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(94, 476)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(102, 20)
        Me.txt0.TabIndex = 854
        '
        'txt2
        '
        Me.txt2.Enabled = False
        Me.txt2.Location = New System.Drawing.Point(94, 453)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(55, 20)
        Me.txt2.TabIndex = 858
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(318, 464)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(72, 20)
        Me.msk1.TabIndex = 859
        Me.msk1.ValidatingType = GetType(Date)
        '
        'txt12
        '
        Me.txt12.Location = New System.Drawing.Point(499, 487)
        Me.txt12.Name = "txt12"
        Me.txt12.Size = New System.Drawing.Size(102, 20)
        Me.txt12.TabIndex = 863
        '
        'txt10
        '
        Me.txt10.Location = New System.Drawing.Point(499, 464)
        Me.txt10.Name = "txt10"
        Me.txt10.Size = New System.Drawing.Size(102, 20)
        Me.txt10.TabIndex = 861
        '
        'txt11
        '
        Me.txt11.Location = New System.Drawing.Point(396, 487)
        Me.txt11.Name = "txt11"
        Me.txt11.Size = New System.Drawing.Size(102, 20)
        Me.txt11.TabIndex = 862
        '
        'txt9
        '
        Me.txt9.Location = New System.Drawing.Point(396, 464)
        Me.txt9.Name = "txt9"
        Me.txt9.Size = New System.Drawing.Size(102, 20)
        Me.txt9.TabIndex = 860
        '
        'txt8
        '
        Me.txt8.Location = New System.Drawing.Point(94, 568)
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(102, 20)
        Me.txt8.TabIndex = 866
        '
        'txt7
        '
        Me.txt7.Location = New System.Drawing.Point(300, 545)
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(102, 20)
        Me.txt7.TabIndex = 865
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(94, 545)
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(102, 20)
        Me.txt5.TabIndex = 864
        '
        'cboVAT
        '
        Me.cboVAT.FormattingEnabled = True
        Me.cboVAT.Location = New System.Drawing.Point(318, 491)
        Me.cboVAT.Name = "cboVAT"
        Me.cboVAT.Size = New System.Drawing.Size(69, 21)
        Me.cboVAT.TabIndex = 867
        '
        'txt6
        '
        Me.txt6.Location = New System.Drawing.Point(499, 513)
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(102, 20)
        Me.txt6.TabIndex = 868
        '
        'lblAmounts
        '
        Me.lblAmounts.Location = New System.Drawing.Point(421, 513)
        Me.lblAmounts.Name = "lblAmounts"
        Me.lblAmounts.Size = New System.Drawing.Size(58, 20)
        Me.lblAmounts.TabIndex = 951
        Me.lblAmounts.Text = "lblAmounts"
        '
        'lblVAT3
        '
        Me.lblVAT3.AutoSize = True
        Me.lblVAT3.Location = New System.Drawing.Point(33, 540)
        Me.lblVAT3.Name = "lblVAT3"
        Me.lblVAT3.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT3.TabIndex = 955
        Me.lblVAT3.Text = "lblVAT3"
        Me.lblVAT3.Visible = False
        '
        'lblVAT2
        '
        Me.lblVAT2.AutoSize = True
        Me.lblVAT2.Location = New System.Drawing.Point(33, 517)
        Me.lblVAT2.Name = "lblVAT2"
        Me.lblVAT2.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT2.TabIndex = 954
        Me.lblVAT2.Text = "lblVAT2"
        Me.lblVAT2.Visible = False
        '
        'lblVAT1
        '
        Me.lblVAT1.AutoSize = True
        Me.lblVAT1.Location = New System.Drawing.Point(33, 497)
        Me.lblVAT1.Name = "lblVAT1"
        Me.lblVAT1.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT1.TabIndex = 953
        Me.lblVAT1.Text = "lblVAT1"
        Me.lblVAT1.Visible = False
        '
        'lblVAT0
        '
        Me.lblVAT0.AutoSize = True
        Me.lblVAT0.Location = New System.Drawing.Point(34, 464)
        Me.lblVAT0.Name = "lblVAT0"
        Me.lblVAT0.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT0.TabIndex = 952
        Me.lblVAT0.Text = "lblVAT0"
        Me.lblVAT0.Visible = False
        '
        'lblTNr
        '
        Me.lblTNr.AutoSize = True
        Me.lblTNr.Location = New System.Drawing.Point(444, 540)
        Me.lblTNr.Name = "lblTNr"
        Me.lblTNr.Size = New System.Drawing.Size(35, 13)
        Me.lblTNr.TabIndex = 956
        Me.lblTNr.Text = "lblTNr"
        Me.lblTNr.Visible = False
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMode.Location = New System.Drawing.Point(499, 564)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(36, 15)
        Me.lblMode.TabIndex = 957
        Me.lblMode.Tag = "0"
        Me.lblMode.Text = "Mode"
        '
        'lblForm
        '
        Me.lblForm.AutoSize = True
        Me.lblForm.Location = New System.Drawing.Point(483, 18)
        Me.lblForm.Name = "lblForm"
        Me.lblForm.Size = New System.Drawing.Size(47, 13)
        Me.lblForm.TabIndex = 958
        Me.lblForm.Text = "Form No"
        Me.lblForm.Visible = False
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(534, 2)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 959
        Me.lblFormNum.Text = "7.82.01.001"
        '
        'lblVATPercent
        '
        Me.lblVATPercent.AutoSize = True
        Me.lblVATPercent.Location = New System.Drawing.Point(22, 435)
        Me.lblVATPercent.Name = "lblVATPercent"
        Me.lblVATPercent.Size = New System.Drawing.Size(0, 13)
        Me.lblVATPercent.TabIndex = 960
        Me.lblVATPercent.Visible = False
        '
        'frmBookStanding
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(619, 417)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblVATPercent)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.lblForm)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.lblTNr)
        Me.Controls.Add(Me.lblVAT3)
        Me.Controls.Add(Me.lblVAT2)
        Me.Controls.Add(Me.lblVAT1)
        Me.Controls.Add(Me.lblVAT0)
        Me.Controls.Add(Me.lblAmounts)
        Me.Controls.Add(Me.txt6)
        Me.Controls.Add(Me.cboVAT)
        Me.Controls.Add(Me.txt8)
        Me.Controls.Add(Me.txt7)
        Me.Controls.Add(Me.txt5)
        Me.Controls.Add(Me.txt12)
        Me.Controls.Add(Me.txt10)
        Me.Controls.Add(Me.txt11)
        Me.Controls.Add(Me.txt9)
        Me.Controls.Add(Me.msk1)
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.cbo1)
        Me.Controls.Add(Me.cbo0)
        Me.Controls.Add(Me.lblBlankMask)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.msk0)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.lkp0)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.grd)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBookStanding"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Book Standing Orders"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents lblBlankMask As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txt12 As System.Windows.Forms.TextBox
    Friend WithEvents txt10 As System.Windows.Forms.TextBox
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents txt9 As System.Windows.Forms.TextBox
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents cboVAT As System.Windows.Forms.ComboBox
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents lblAmounts As System.Windows.Forms.Label
    Friend WithEvents lblVAT3 As System.Windows.Forms.Label
    Friend WithEvents lblVAT2 As System.Windows.Forms.Label
    Friend WithEvents lblVAT1 As System.Windows.Forms.Label
    Friend WithEvents lblVAT0 As System.Windows.Forms.Label
    Friend WithEvents lblTNr As System.Windows.Forms.Label
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents lblForm As System.Windows.Forms.Label
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents lblVATPercent As System.Windows.Forms.Label
End Class
