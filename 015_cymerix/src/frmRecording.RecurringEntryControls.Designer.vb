Partial Class frmRecording
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbo2 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl31 As System.Windows.Forms.Label
    Friend WithEvents lbl30 As System.Windows.Forms.Label
    Friend WithEvents cboRVAT As System.Windows.Forms.ComboBox
    Friend WithEvents txtR7 As System.Windows.Forms.TextBox
    Friend WithEvents txtR4 As System.Windows.Forms.TextBox
    Friend WithEvents txtR5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl45 As System.Windows.Forms.Label
    Friend WithEvents txtR3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl44 As System.Windows.Forms.Label
    Friend WithEvents txtR12 As System.Windows.Forms.TextBox
    Friend WithEvents txtR10 As System.Windows.Forms.TextBox
    Friend WithEvents txtR11 As System.Windows.Forms.TextBox
    Friend WithEvents txtR9 As System.Windows.Forms.TextBox
    Friend WithEvents txtR1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl43 As System.Windows.Forms.Label
    Friend WithEvents txtR0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl42 As System.Windows.Forms.Label
    Friend WithEvents txtR2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl41 As System.Windows.Forms.Label
    Friend WithEvents lbl47 As System.Windows.Forms.Label
    Friend WithEvents cmd9 As System.Windows.Forms.Button
    Friend WithEvents cmd8 As System.Windows.Forms.Button
    Friend WithEvents cmd7 As System.Windows.Forms.Button
    Friend WithEvents grd1 As System.Windows.Forms.DataGridView
    Friend WithEvents tabc2 As System.Windows.Forms.TabControl
    Friend WithEvents tbp5 As System.Windows.Forms.TabPage
End Class
