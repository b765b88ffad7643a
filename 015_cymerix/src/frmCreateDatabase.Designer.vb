<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateDatabase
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
        Me.components = New System.ComponentModel.Container
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.lkp0 = New System.Windows.Forms.Button()
        Me.folder = New System.Windows.Forms.FolderBrowserDialog()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.openFile = New System.Windows.Forms.OpenFileDialog()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.lst = New System.Windows.Forms.ListBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.opt1 = New System.Windows.Forms.RadioButton()
        Me.opt0 = New System.Windows.Forms.RadioButton()
        Me.opt2 = New System.Windows.Forms.RadioButton()
        Me.grp0.SuspendLayout()
        Me.SuspendLayout()
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(73, 56)
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(310, 20)
        Me.txt0.TabIndex = 0
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(12, 59)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(32, 13)
        Me.lbl0.TabIndex = 7
        Me.lbl0.Text = "&Path:"
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(333, 125)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(75, 23)
        Me.cmd0.TabIndex = 3
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Enabled = False
        Me.cmd1.Location = New System.Drawing.Point(252, 125)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(75, 23)
        Me.cmd1.TabIndex = 4
        Me.cmd1.Text = "C&reate"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(384, 56)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 1
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'folder
        '
        Me.folder.Description = "Select Path"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(73, 32)
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(310, 20)
        Me.txt1.TabIndex = 2
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(12, 35)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(38, 13)
        Me.lbl1.TabIndex = 21
        Me.lbl1.Text = "&Name:"
        '
        'openFile
        '
        Me.openFile.FileName = "OpenFileDialog1"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(12, 9)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(249, 13)
        Me.lbl3.TabIndex = 23
        Me.lbl3.Text = "Please select the project path and enter a filename."
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.lst)
        Me.grp0.Location = New System.Drawing.Point(15, 175)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(401, 238)
        Me.grp0.TabIndex = 24
        Me.grp0.TabStop = False
        '
        'lst
        '
        Me.lst.FormattingEnabled = True
        Me.lst.Location = New System.Drawing.Point(6, 34)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(387, 264)
        Me.lst.TabIndex = 5
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(70, 83)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(228, 13)
        Me.lbl4.TabIndex = 3
        Me.lbl4.Text = "Use the chart of account of following Template"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(150, 103)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(40, 17)
        Me.opt1.TabIndex = 937
        Me.opt1.Text = "PH"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Checked = True
        Me.opt0.Location = New System.Drawing.Point(73, 103)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(40, 17)
        Me.opt0.TabIndex = 938
        Me.opt0.TabStop = True
        Me.opt0.Text = "CH"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'opt2
        '
        Me.opt2.AutoSize = True
        Me.opt2.Location = New System.Drawing.Point(211, 103)
        Me.opt2.Name = "opt2"
        Me.opt2.Size = New System.Drawing.Size(40, 17)
        Me.opt2.TabIndex = 939
        Me.opt2.Text = "None"
        Me.opt2.UseVisualStyleBackColor = True
        '
        'frmCreateDatabase
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(427, 154)
        Me.ControlBox = False
        Me.Controls.Add(Me.opt2)
        Me.Controls.Add(Me.opt0)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.opt1)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lkp0)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.lbl0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmCreateDatabase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Project Creation"
        Me.grp0.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents folder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents openFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents opt2 As System.Windows.Forms.RadioButton
End Class
