<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
Partial Class frmNewCompany
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.Fbd0 = New System.Windows.Forms.OpenFileDialog()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(101, 16)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(363, 20)
        Me.txt0.TabIndex = 227
        '
        'cmd1
        '
        Me.cmd1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd1.Location = New System.Drawing.Point(465, 16)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(24, 20)
        Me.cmd1.TabIndex = 228
        Me.cmd1.Text = "..."
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl0.Location = New System.Drawing.Point(9, 19)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(79, 13)
        Me.lbl0.TabIndex = 226
        Me.lbl0.Text = "Company Path:"
        '
        'cmd0
        '
        Me.cmd0.Enabled = False
        Me.cmd0.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd0.Location = New System.Drawing.Point(248, 48)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 25)
        Me.cmd0.TabIndex = 229
        Me.cmd0.Text = "&Continue"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmd2.Location = New System.Drawing.Point(374, 48)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(115, 25)
        Me.cmd2.TabIndex = 230
        Me.cmd2.Text = "&Cancel"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'Fbd0
        '
        Me.Fbd0.FileName = "Fbd0"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(103, 45)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(134, 20)
        Me.txt1.TabIndex = 231
        Me.txt1.Visible = False
        '
        'frmNewCompany
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(492, 77)
        Me.ControlBox = False
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.lbl0)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmNewCompany"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Please select company path"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents Fbd0 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
End Class
