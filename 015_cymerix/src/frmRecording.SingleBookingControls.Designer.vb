Partial Class frmRecording
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstSB1 As System.Windows.Forms.ListBox
    Friend WithEvents lstSB2 As System.Windows.Forms.ListBox
    Friend WithEvents lstSB0 As System.Windows.Forms.ListBox
    Friend WithEvents lstSB3 As System.Windows.Forms.ListBox
    Friend WithEvents lstSB4 As System.Windows.Forms.ListBox
    Friend WithEvents lstSB5 As System.Windows.Forms.ListBox
    Friend WithEvents tbp6 As System.Windows.Forms.TabPage
    Friend WithEvents lstSB6 As System.Windows.Forms.ListBox
    Friend WithEvents cmd10 As System.Windows.Forms.Button
    Friend WithEvents cmd11 As System.Windows.Forms.Button
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents txtSB0 As System.Windows.Forms.TextBox
    Friend WithEvents txtSB1 As System.Windows.Forms.TextBox
    Friend WithEvents txtSB5 As System.Windows.Forms.TextBox
    Friend WithEvents txtSB4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl33 As System.Windows.Forms.Label
    Friend WithEvents lbl34 As System.Windows.Forms.Label
    Friend WithEvents cbo5 As System.Windows.Forms.ComboBox
    Friend WithEvents txtSB3 As System.Windows.Forms.TextBox
    Friend WithEvents txtSB8 As System.Windows.Forms.TextBox
    Friend WithEvents txtSB2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl36 As System.Windows.Forms.Label
    Friend WithEvents lbl35 As System.Windows.Forms.Label
    Friend WithEvents cboSBVAT As System.Windows.Forms.ComboBox
    Friend WithEvents lbl37 As System.Windows.Forms.Label
    Friend WithEvents txtSB9 As System.Windows.Forms.TextBox
    Friend WithEvents cbo4 As System.Windows.Forms.ComboBox
    Friend WithEvents txtSB7 As System.Windows.Forms.TextBox
    Friend WithEvents txtSB6 As System.Windows.Forms.TextBox
End Class
