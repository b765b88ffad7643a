<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPreview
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
        Me.crview = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.FormNum = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'crview
        '
        Me.crview.ActiveViewIndex = -1
        Me.crview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.crview.DisplayGroupTree = False
        Me.crview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.crview.Location = New System.Drawing.Point(0, 0)
        Me.crview.Name = "crview"
        Me.crview.Size = New System.Drawing.Size(805, 577)
        Me.crview.TabIndex = 0
        '
        'FormNum
        '
        Me.FormNum.AutoSize = True
        Me.FormNum.BackColor = System.Drawing.Color.Transparent
        Me.FormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormNum.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.FormNum.Location = New System.Drawing.Point(574, 492)
        Me.FormNum.Name = "FormNum"
        Me.FormNum.Size = New System.Drawing.Size(91, 14)
        Me.FormNum.TabIndex = 52
        Me.FormNum.Text = "31.60.13.000"
        Me.FormNum.Visible = False
        '
        'frmPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(805, 577)
        Me.Controls.Add(Me.FormNum)
        Me.Controls.Add(Me.crview)
        Me.KeyPreview = True
        Me.Name = "frmPreview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Preview"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents crview As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents FormNum As System.Windows.Forms.Label
End Class
