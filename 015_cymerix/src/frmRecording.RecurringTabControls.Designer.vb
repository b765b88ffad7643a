Partial Class frmRecording
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtS13 As System.Windows.Forms.TextBox
    Friend WithEvents lbl26 As System.Windows.Forms.Label
    Friend WithEvents txtS12 As System.Windows.Forms.TextBox
    Friend WithEvents lbl27 As System.Windows.Forms.Label
    Friend WithEvents txtS11 As System.Windows.Forms.TextBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk6 As System.Windows.Forms.CheckBox
    Friend WithEvents tslbl0 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btn17 As System.Windows.Forms.ToolStripButton
    Friend WithEvents chk7 As System.Windows.Forms.CheckBox
    Friend WithEvents tabc1 As System.Windows.Forms.TabControl
    Friend WithEvents tbp2 As System.Windows.Forms.TabPage
    Friend WithEvents tbp3 As System.Windows.Forms.TabPage
    Friend WithEvents tbp4 As System.Windows.Forms.TabPage
    Friend WithEvents ChkClearEntryForm As System.Windows.Forms.CheckBox
    Friend WithEvents pnl4 As System.Windows.Forms.Panel
    Friend WithEvents chk9 As System.Windows.Forms.CheckBox
    Friend WithEvents txtR6 As System.Windows.Forms.TextBox
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl48 As System.Windows.Forms.Label
    Friend WithEvents lbl49 As System.Windows.Forms.Label
    Friend WithEvents chk8 As System.Windows.Forms.CheckBox
    Friend WithEvents cbo3 As System.Windows.Forms.ComboBox
    Friend WithEvents msk3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp10 As System.Windows.Forms.Button
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents lkp11 As System.Windows.Forms.Button
    Friend WithEvents msk2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents pnl3 As System.Windows.Forms.Panel
    Friend WithEvents lkp9 As System.Windows.Forms.Button
    Friend WithEvents lkp8 As System.Windows.Forms.Button
    Friend WithEvents lkp7 As System.Windows.Forms.Button
    Friend WithEvents lkp6 As System.Windows.Forms.Button
    Friend WithEvents lbl46 As System.Windows.Forms.Label
    Friend WithEvents txtR8 As System.Windows.Forms.TextBox
    Friend WithEvents txtR13 As System.Windows.Forms.TextBox
End Class
