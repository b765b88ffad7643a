<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMessVATcodes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMessVATcodes))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.info1 = New System.Windows.Forms.Label()
        Me.info2 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.info4 = New System.Windows.Forms.Label()
        Me.info3 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(10, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 832
        Me.PictureBox1.TabStop = False
        '
        'lbl0
        '
        Me.lbl0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lbl0.Location = New System.Drawing.Point(51, 22)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(381, 29)
        Me.lbl0.TabIndex = 831
        Me.lbl0.Text = "Which VAT Code (both accounts are linked with a VAT Code) should be used?"
        '
        'cmd1
        '
        Me.cmd1.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmd1.Location = New System.Drawing.Point(367, 84)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(40, 25)
        Me.cmd1.TabIndex = 830
        Me.cmd1.Text = "&OK"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lbl1.Location = New System.Drawing.Point(33, 64)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(75, 13)
        Me.lbl1.TabIndex = 833
        Me.lbl1.Text = "Debit Account"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lbl2.Location = New System.Drawing.Point(33, 90)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(77, 13)
        Me.lbl2.TabIndex = 834
        Me.lbl2.Text = "Credit Account"
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmd0.Location = New System.Drawing.Point(367, 58)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(40, 25)
        Me.cmd0.TabIndex = 835
        Me.cmd0.Text = "&OK"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'info1
        '
        Me.info1.AutoSize = True
        Me.info1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.info1.Location = New System.Drawing.Point(114, 64)
        Me.info1.Name = "info1"
        Me.info1.Size = New System.Drawing.Size(30, 13)
        Me.info1.TabIndex = 836
        Me.info1.Text = "info1"
        '
        'info2
        '
        Me.info2.AutoSize = True
        Me.info2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.info2.Location = New System.Drawing.Point(114, 90)
        Me.info2.Name = "info2"
        Me.info2.Size = New System.Drawing.Size(30, 13)
        Me.info2.TabIndex = 837
        Me.info2.Text = "info2"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lbl3.Location = New System.Drawing.Point(181, 64)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(56, 13)
        Me.lbl3.TabIndex = 838
        Me.lbl3.Text = "VAT Code"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.lbl4.Location = New System.Drawing.Point(181, 90)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(56, 13)
        Me.lbl4.TabIndex = 839
        Me.lbl4.Text = "VAT Code"
        '
        'info4
        '
        Me.info4.AutoSize = True
        Me.info4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.info4.Location = New System.Drawing.Point(243, 90)
        Me.info4.Name = "info4"
        Me.info4.Size = New System.Drawing.Size(30, 13)
        Me.info4.TabIndex = 841
        Me.info4.Text = "info4"
        '
        'info3
        '
        Me.info3.AutoSize = True
        Me.info3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.info3.Location = New System.Drawing.Point(243, 64)
        Me.info3.Name = "info3"
        Me.info3.Size = New System.Drawing.Size(30, 13)
        Me.info3.TabIndex = 840
        Me.info3.Text = "info3"
        '
        'frmMessVATcodes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(452, 127)
        Me.Controls.Add(Me.info4)
        Me.Controls.Add(Me.info3)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.info2)
        Me.Controls.Add(Me.info1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.cmd1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMessVATcodes"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DEBIT and CREDIT Account have VAT Code"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents info1 As System.Windows.Forms.Label
    Friend WithEvents info2 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents info4 As System.Windows.Forms.Label
    Friend WithEvents info3 As System.Windows.Forms.Label
End Class
