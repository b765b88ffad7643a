Partial Class frmRecording
    Inherits System.Windows.Forms.Form

    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents lblVal1 As System.Windows.Forms.Label
    Friend WithEvents lblVal0 As System.Windows.Forms.Label
    Friend WithEvents tabc0 As System.Windows.Forms.TabControl
    Friend WithEvents tbp0 As System.Windows.Forms.TabPage
    Friend WithEvents tbp1 As System.Windows.Forms.TabPage
    Friend WithEvents lst0 As System.Windows.Forms.ListBox
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents tlbr As System.Windows.Forms.ToolStrip
    Friend WithEvents btn1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tss7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn0 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents mskS2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbl22 As System.Windows.Forms.Label
    Friend WithEvents txtS9 As System.Windows.Forms.TextBox
    Friend WithEvents lbl21 As System.Windows.Forms.Label
    Friend WithEvents txtS8 As System.Windows.Forms.TextBox
    Friend WithEvents mskS3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lbl24 As System.Windows.Forms.Label
    Friend WithEvents lkp5 As System.Windows.Forms.Button
    Friend WithEvents lbl20 As System.Windows.Forms.Label
    Friend WithEvents lkp4 As System.Windows.Forms.Button
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents txtS1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents txtS0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents txtS5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl17 As System.Windows.Forms.Label
    Friend WithEvents txtS4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents txtS3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl16 As System.Windows.Forms.Label
    Friend WithEvents txtS2 As System.Windows.Forms.TextBox
End Class
