Partial Class frmRecurringDetails
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRecurringDetails))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.lbl9 = New System.Windows.Forms.Label
        Me.lbl8 = New System.Windows.Forms.Label
        Me.cmd6 = New System.Windows.Forms.Button
        Me.cmd5 = New System.Windows.Forms.Button
        Me.cbo1 = New System.Windows.Forms.ComboBox
        Me.cboVAT = New System.Windows.Forms.ComboBox
        Me.lbl7 = New System.Windows.Forms.Label
        Me.txt6 = New System.Windows.Forms.TextBox
        Me.lbl6 = New System.Windows.Forms.Label
        Me.txt7 = New System.Windows.Forms.TextBox
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.txt12 = New System.Windows.Forms.TextBox
        Me.txt10 = New System.Windows.Forms.TextBox
        Me.txt11 = New System.Windows.Forms.TextBox
        Me.txt9 = New System.Windows.Forms.TextBox
        Me.lblCount = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.pnl = New System.Windows.Forms.Panel
        Me.lkp3 = New System.Windows.Forms.Button
        Me.lkp2 = New System.Windows.Forms.Button
        Me.btn1 = New System.Windows.Forms.Button
        Me.btn0 = New System.Windows.Forms.Button
        Me.lbl10 = New System.Windows.Forms.Label
        Me.txt8 = New System.Windows.Forms.TextBox
        Me.txt13 = New System.Windows.Forms.TextBox
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl11 = New System.Windows.Forms.Label
        Me.cmd9 = New System.Windows.Forms.Button
        Me.cmd8 = New System.Windows.Forms.Button
        Me.cmd7 = New System.Windows.Forms.Button
        Me.grd = New System.Windows.Forms.DataGridView
        Me.ChkClearEntryForm = New System.Windows.Forms.CheckBox
        Me.chkEditSplit = New System.Windows.Forms.CheckBox
        Me.lblTNr = New System.Windows.Forms.Label
        Me.chkSingleAllDel = New System.Windows.Forms.CheckBox
        Me.ChkSingleBooking = New System.Windows.Forms.CheckBox
        Me.ChkSingleOpen = New System.Windows.Forms.CheckBox
        Me.msk2 = New System.Windows.Forms.MaskedTextBox
        Me.pnl1 = New System.Windows.Forms.Panel
        Me.chk1 = New System.Windows.Forms.CheckBox
        Me.opt0 = New System.Windows.Forms.RadioButton
        Me.chk0 = New System.Windows.Forms.CheckBox
        Me.msk1 = New System.Windows.Forms.MaskedTextBox
        Me.lkp0 = New System.Windows.Forms.Button
        Me.opt1 = New System.Windows.Forms.RadioButton
        Me.lkp1 = New System.Windows.Forms.Button
        Me.msk0 = New System.Windows.Forms.MaskedTextBox
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd2 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.cmd4 = New System.Windows.Forms.Button
        Me.cmd3 = New System.Windows.Forms.Button
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lst = New System.Windows.Forms.ListBox
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.lblMode = New System.Windows.Forms.Label
        Me.lblBlankMask = New System.Windows.Forms.Label
        Me.lblOption = New System.Windows.Forms.Label
        Me.lblVAT3 = New System.Windows.Forms.Label
        Me.lblVAT2 = New System.Windows.Forms.Label
        Me.lblVAT1 = New System.Windows.Forms.Label
        Me.lblVAT0 = New System.Windows.Forms.Label
        Me.chkVATCalc = New System.Windows.Forms.CheckBox
        Me.lblAmounts = New System.Windows.Forms.Label
        Me.msk3 = New System.Windows.Forms.MaskedTextBox
        Me.pnl.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(282, 10)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(22, 13)
        Me.lbl9.TabIndex = 877
        Me.lbl9.Text = "CO"
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(190, 10)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(21, 13)
        Me.lbl8.TabIndex = 876
        Me.lbl8.Text = "CC"
        '
        'cmd6
        '
        Me.cmd6.Location = New System.Drawing.Point(408, 61)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(109, 25)
        Me.cmd6.TabIndex = 13
        Me.cmd6.Text = "S&ave"
        Me.cmd6.UseVisualStyleBackColor = True
        '
        'cmd5
        '
        Me.cmd5.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd5.Location = New System.Drawing.Point(408, 30)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(109, 25)
        Me.cmd5.TabIndex = 874
        Me.cmd5.Text = "&Cancel"
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        Me.cbo1.Location = New System.Drawing.Point(106, 1)
        Me.cbo1.Name = "cbo1"
        Me.cbo1.Size = New System.Drawing.Size(91, 21)
        Me.cbo1.TabIndex = 10
        '
        'cboVAT
        '
        Me.cboVAT.FormattingEnabled = True
        Me.cboVAT.Location = New System.Drawing.Point(374, 90)
        Me.cboVAT.Name = "cboVAT"
        Me.cboVAT.Size = New System.Drawing.Size(69, 21)
        Me.cboVAT.TabIndex = 872
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(12, 27)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(56, 13)
        Me.lbl7.TabIndex = 871
        Me.lbl7.Text = "Valid from:"
        '
        'txt6
        '
        Me.txt6.Location = New System.Drawing.Point(288, 1)
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(93, 20)
        Me.txt6.TabIndex = 12
        Me.txt6.Tag = "5A0"
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(12, 5)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(58, 13)
        Me.lbl6.TabIndex = 869
        Me.lbl6.Text = "Periodicity:"
        '
        'txt7
        '
        Me.txt7.Location = New System.Drawing.Point(282, 90)
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(91, 20)
        Me.txt7.TabIndex = 9
        Me.txt7.Tag = "4"
        '
        'txt4
        '
        Me.txt4.Location = New System.Drawing.Point(190, 90)
        Me.txt4.MaxLength = 4
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(91, 20)
        Me.txt4.TabIndex = 8
        Me.txt4.Tag = "311"
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(98, 90)
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(91, 20)
        Me.txt5.TabIndex = 7
        Me.txt5.Tag = "4"
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(3, 94)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(46, 13)
        Me.lbl5.TabIndex = 865
        Me.lbl5.Text = "Amount:"
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(98, 69)
        Me.txt3.MaxLength = 50
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(275, 20)
        Me.txt3.TabIndex = 6
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(3, 73)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(73, 13)
        Me.lbl4.TabIndex = 863
        Me.lbl4.Text = "Booking Text:"
        '
        'txt12
        '
        Me.txt12.Location = New System.Drawing.Point(282, 48)
        Me.txt12.MaxLength = 10
        Me.txt12.Name = "txt12"
        Me.txt12.Size = New System.Drawing.Size(91, 20)
        Me.txt12.TabIndex = 5
        Me.txt12.Tag = "61"
        '
        'txt10
        '
        Me.txt10.Location = New System.Drawing.Point(282, 27)
        Me.txt10.MaxLength = 10
        Me.txt10.Name = "txt10"
        Me.txt10.Size = New System.Drawing.Size(91, 20)
        Me.txt10.TabIndex = 2
        Me.txt10.Tag = "61"
        '
        'txt11
        '
        Me.txt11.Location = New System.Drawing.Point(190, 48)
        Me.txt11.MaxLength = 10
        Me.txt11.Name = "txt11"
        Me.txt11.Size = New System.Drawing.Size(91, 20)
        Me.txt11.TabIndex = 4
        Me.txt11.Tag = "61"
        '
        'txt9
        '
        Me.txt9.Location = New System.Drawing.Point(190, 27)
        Me.txt9.MaxLength = 10
        Me.txt9.Name = "txt9"
        Me.txt9.Size = New System.Drawing.Size(91, 20)
        Me.txt9.TabIndex = 1
        Me.txt9.Tag = "61"
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(101, 401)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(13, 13)
        Me.lblCount.TabIndex = 855
        Me.lblCount.Text = "0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(98, 48)
        Me.txt1.MaxLength = 10
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(91, 20)
        Me.txt1.TabIndex = 3
        Me.txt1.Tag = "61"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(3, 52)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(62, 13)
        Me.lbl3.TabIndex = 857
        Me.lbl3.Text = "Credit-Acct:"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(98, 27)
        Me.txt0.MaxLength = 10
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(91, 20)
        Me.txt0.TabIndex = 0
        Me.txt0.Tag = "61"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(3, 31)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(60, 13)
        Me.lbl2.TabIndex = 855
        Me.lbl2.Text = "Debit-Acct:"
        '
        'txt2
        '
        Me.txt2.Enabled = False
        Me.txt2.Location = New System.Drawing.Point(98, 6)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(55, 20)
        Me.txt2.TabIndex = 852
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.lkp3)
        Me.pnl.Controls.Add(Me.lkp2)
        Me.pnl.Controls.Add(Me.btn1)
        Me.pnl.Controls.Add(Me.btn0)
        Me.pnl.Controls.Add(Me.lbl10)
        Me.pnl.Controls.Add(Me.txt8)
        Me.pnl.Controls.Add(Me.txt13)
        Me.pnl.Controls.Add(Me.cbo0)
        Me.pnl.Controls.Add(Me.lbl9)
        Me.pnl.Controls.Add(Me.lbl8)
        Me.pnl.Controls.Add(Me.cboVAT)
        Me.pnl.Controls.Add(Me.txt7)
        Me.pnl.Controls.Add(Me.txt4)
        Me.pnl.Controls.Add(Me.txt5)
        Me.pnl.Controls.Add(Me.lbl5)
        Me.pnl.Controls.Add(Me.txt3)
        Me.pnl.Controls.Add(Me.lbl4)
        Me.pnl.Controls.Add(Me.txt12)
        Me.pnl.Controls.Add(Me.txt10)
        Me.pnl.Controls.Add(Me.txt11)
        Me.pnl.Controls.Add(Me.txt9)
        Me.pnl.Controls.Add(Me.txt1)
        Me.pnl.Controls.Add(Me.lbl3)
        Me.pnl.Controls.Add(Me.txt0)
        Me.pnl.Controls.Add(Me.lbl2)
        Me.pnl.Controls.Add(Me.txt2)
        Me.pnl.Controls.Add(Me.lbl1)
        Me.pnl.Controls.Add(Me.lbl11)
        Me.pnl.Location = New System.Drawing.Point(12, 5)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(508, 195)
        Me.pnl.TabIndex = 861
        '
        'lkp3
        '
        Me.lkp3.Location = New System.Drawing.Point(189, 48)
        Me.lkp3.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp3.Name = "lkp3"
        Me.lkp3.Size = New System.Drawing.Size(24, 20)
        Me.lkp3.TabIndex = 962
        Me.lkp3.TabStop = False
        Me.lkp3.Text = "..."
        Me.lkp3.UseVisualStyleBackColor = True
        Me.lkp3.Visible = False
        '
        'lkp2
        '
        Me.lkp2.Location = New System.Drawing.Point(189, 27)
        Me.lkp2.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp2.Name = "lkp2"
        Me.lkp2.Size = New System.Drawing.Size(24, 20)
        Me.lkp2.TabIndex = 961
        Me.lkp2.TabStop = False
        Me.lkp2.Text = "..."
        Me.lkp2.UseVisualStyleBackColor = True
        Me.lkp2.Visible = False
        '
        'btn1
        '
        Me.btn1.Enabled = False
        Me.btn1.Image = CType(resources.GetObject("btn1.Image"), System.Drawing.Image)
        Me.btn1.Location = New System.Drawing.Point(74, 48)
        Me.btn1.Margin = New System.Windows.Forms.Padding(0)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(24, 20)
        Me.btn1.TabIndex = 960
        Me.btn1.TabStop = False
        Me.btn1.UseVisualStyleBackColor = True
        '
        'btn0
        '
        Me.btn0.Enabled = False
        Me.btn0.Image = CType(resources.GetObject("btn0.Image"), System.Drawing.Image)
        Me.btn0.Location = New System.Drawing.Point(74, 27)
        Me.btn0.Margin = New System.Windows.Forms.Padding(0)
        Me.btn0.Name = "btn0"
        Me.btn0.Size = New System.Drawing.Size(24, 20)
        Me.btn0.TabIndex = 959
        Me.btn0.TabStop = False
        Me.btn0.UseVisualStyleBackColor = True
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(3, 115)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(84, 13)
        Me.lbl10.TabIndex = 945
        Me.lbl10.Text = "Exchange Rate:"
        '
        'txt8
        '
        Me.txt8.Location = New System.Drawing.Point(98, 111)
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(91, 20)
        Me.txt8.TabIndex = 942
        '
        'txt13
        '
        Me.txt13.Location = New System.Drawing.Point(98, 132)
        Me.txt13.Name = "txt13"
        Me.txt13.Size = New System.Drawing.Size(91, 20)
        Me.txt13.TabIndex = 941
        '
        'cbo0
        '
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(190, 132)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(91, 21)
        Me.cbo0.TabIndex = 900
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(3, 10)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(21, 13)
        Me.lbl1.TabIndex = 853
        Me.lbl1.Text = "Nr:"
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.Location = New System.Drawing.Point(3, 136)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(90, 13)
        Me.lbl11.TabIndex = 946
        Me.lbl11.Text = "Foreign Currency:"
        '
        'cmd9
        '
        Me.cmd9.Location = New System.Drawing.Point(408, 175)
        Me.cmd9.Name = "cmd9"
        Me.cmd9.Size = New System.Drawing.Size(109, 25)
        Me.cmd9.TabIndex = 964
        Me.cmd9.Text = "Recrea&te"
        Me.cmd9.UseVisualStyleBackColor = True
        '
        'cmd8
        '
        Me.cmd8.Location = New System.Drawing.Point(408, 147)
        Me.cmd8.Name = "cmd8"
        Me.cmd8.Size = New System.Drawing.Size(109, 25)
        Me.cmd8.TabIndex = 963
        Me.cmd8.Text = "&Remove"
        Me.cmd8.UseVisualStyleBackColor = True
        '
        'cmd7
        '
        Me.cmd7.Location = New System.Drawing.Point(408, 119)
        Me.cmd7.Name = "cmd7"
        Me.cmd7.Size = New System.Drawing.Size(109, 25)
        Me.cmd7.TabIndex = 962
        Me.cmd7.Text = "&Add"
        Me.cmd7.UseVisualStyleBackColor = True
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        Me.grd.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grd.Location = New System.Drawing.Point(526, 11)
        Me.grd.MultiSelect = False
        Me.grd.Name = "grd"
        Me.grd.RowHeadersVisible = False
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(501, 189)
        Me.grd.TabIndex = 961
        '
        'ChkClearEntryForm
        '
        Me.ChkClearEntryForm.AutoSize = True
        Me.ChkClearEntryForm.Location = New System.Drawing.Point(805, 255)
        Me.ChkClearEntryForm.Name = "ChkClearEntryForm"
        Me.ChkClearEntryForm.Size = New System.Drawing.Size(116, 17)
        Me.ChkClearEntryForm.TabIndex = 958
        Me.ChkClearEntryForm.Text = "ChkClearEntryForm"
        Me.ChkClearEntryForm.UseVisualStyleBackColor = True
        Me.ChkClearEntryForm.Visible = False
        '
        'chkEditSplit
        '
        Me.chkEditSplit.AutoSize = True
        Me.chkEditSplit.Location = New System.Drawing.Point(767, 301)
        Me.chkEditSplit.Name = "chkEditSplit"
        Me.chkEditSplit.Size = New System.Drawing.Size(82, 17)
        Me.chkEditSplit.TabIndex = 957
        Me.chkEditSplit.Text = "chkEditSplit"
        Me.chkEditSplit.UseVisualStyleBackColor = True
        Me.chkEditSplit.Visible = False
        '
        'lblTNr
        '
        Me.lblTNr.AutoSize = True
        Me.lblTNr.Location = New System.Drawing.Point(571, 255)
        Me.lblTNr.Name = "lblTNr"
        Me.lblTNr.Size = New System.Drawing.Size(35, 13)
        Me.lblTNr.TabIndex = 958
        Me.lblTNr.Text = "lblTNr"
        Me.lblTNr.Visible = False
        '
        'chkSingleAllDel
        '
        Me.chkSingleAllDel.AutoSize = True
        Me.chkSingleAllDel.Location = New System.Drawing.Point(762, 223)
        Me.chkSingleAllDel.Name = "chkSingleAllDel"
        Me.chkSingleAllDel.Size = New System.Drawing.Size(100, 17)
        Me.chkSingleAllDel.TabIndex = 957
        Me.chkSingleAllDel.Text = "chkSingleAllDel"
        Me.chkSingleAllDel.UseVisualStyleBackColor = True
        Me.chkSingleAllDel.Visible = False
        '
        'ChkSingleBooking
        '
        Me.ChkSingleBooking.AutoSize = True
        Me.ChkSingleBooking.Location = New System.Drawing.Point(749, 232)
        Me.ChkSingleBooking.Name = "ChkSingleBooking"
        Me.ChkSingleBooking.Size = New System.Drawing.Size(113, 17)
        Me.ChkSingleBooking.TabIndex = 956
        Me.ChkSingleBooking.Text = "ChkSingleBooking"
        Me.ChkSingleBooking.UseVisualStyleBackColor = True
        Me.ChkSingleBooking.Visible = False
        '
        'ChkSingleOpen
        '
        Me.ChkSingleOpen.AutoSize = True
        Me.ChkSingleOpen.Location = New System.Drawing.Point(641, 218)
        Me.ChkSingleOpen.Name = "ChkSingleOpen"
        Me.ChkSingleOpen.Size = New System.Drawing.Size(100, 17)
        Me.ChkSingleOpen.TabIndex = 955
        Me.ChkSingleOpen.Text = "ChkSingleOpen"
        Me.ChkSingleOpen.UseVisualStyleBackColor = True
        Me.ChkSingleOpen.Visible = False
        '
        'msk2
        '
        Me.msk2.Location = New System.Drawing.Point(753, 275)
        Me.msk2.Mask = "00/00/0000"
        Me.msk2.Name = "msk2"
        Me.msk2.Size = New System.Drawing.Size(72, 20)
        Me.msk2.TabIndex = 899
        Me.msk2.ValidatingType = GetType(Date)
        Me.msk2.Visible = False
        '
        'pnl1
        '
        Me.pnl1.Controls.Add(Me.chk1)
        Me.pnl1.Controls.Add(Me.txt6)
        Me.pnl1.Controls.Add(Me.opt0)
        Me.pnl1.Controls.Add(Me.lbl6)
        Me.pnl1.Controls.Add(Me.lbl7)
        Me.pnl1.Controls.Add(Me.chk0)
        Me.pnl1.Controls.Add(Me.cbo1)
        Me.pnl1.Controls.Add(Me.msk1)
        Me.pnl1.Controls.Add(Me.lkp0)
        Me.pnl1.Controls.Add(Me.opt1)
        Me.pnl1.Controls.Add(Me.lkp1)
        Me.pnl1.Controls.Add(Me.msk0)
        Me.pnl1.Location = New System.Drawing.Point(4, 116)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(451, 65)
        Me.pnl1.TabIndex = 944
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(288, 45)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(100, 17)
        Me.chk1.TabIndex = 899
        Me.chk1.Text = "&don't book VAT"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Checked = True
        Me.opt0.Location = New System.Drawing.Point(205, 3)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(90, 17)
        Me.opt0.TabIndex = 1
        Me.opt0.TabStop = True
        Me.opt0.Text = "No. of record:"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(205, 45)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(64, 17)
        Me.chk0.TabIndex = 898
        Me.chk0.Text = "&Inactive"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(288, 23)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(69, 20)
        Me.msk1.TabIndex = 897
        Me.msk1.ValidatingType = GetType(Date)
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(176, 23)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 882
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(205, 25)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(75, 17)
        Me.opt1.TabIndex = 894
        Me.opt1.Text = "Valid Until:"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(357, 23)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 896
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(106, 23)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(69, 20)
        Me.msk0.TabIndex = 11
        Me.msk0.ValidatingType = GetType(Date)
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(444, 262)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(109, 25)
        Me.cmd1.TabIndex = 860
        Me.cmd1.Text = "&Select"
        Me.cmd1.UseVisualStyleBackColor = True
        Me.cmd1.Visible = False
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(444, 293)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(109, 25)
        Me.cmd2.TabIndex = 859
        Me.cmd2.Text = "A&dd"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Location = New System.Drawing.Point(444, 231)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(109, 25)
        Me.cmd0.TabIndex = 858
        Me.cmd0.Text = "C&lose"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.Location = New System.Drawing.Point(444, 355)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(109, 25)
        Me.cmd4.TabIndex = 857
        Me.cmd4.Text = "&Delete"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Location = New System.Drawing.Point(444, 324)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(109, 25)
        Me.cmd3.TabIndex = 856
        Me.cmd3.Text = "&Edit"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(31, 401)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(41, 13)
        Me.lbl0.TabIndex = 854
        Me.lbl0.Text = "Count :"
        '
        'lst
        '
        Me.lst.FormattingEnabled = True
        Me.lst.Location = New System.Drawing.Point(31, 223)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(399, 173)
        Me.lst.TabIndex = 853
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(424, -3)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 891
        Me.lblFormNum.Text = "7.82.00.000"
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMode.Location = New System.Drawing.Point(561, 354)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(36, 15)
        Me.lblMode.TabIndex = 938
        Me.lblMode.Tag = "0"
        Me.lblMode.Text = "Mode"
        '
        'lblBlankMask
        '
        Me.lblBlankMask.AutoSize = True
        Me.lblBlankMask.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBlankMask.Location = New System.Drawing.Point(561, 372)
        Me.lblBlankMask.Name = "lblBlankMask"
        Me.lblBlankMask.Size = New System.Drawing.Size(65, 15)
        Me.lblBlankMask.TabIndex = 939
        Me.lblBlankMask.Text = "Blank Mask"
        '
        'lblOption
        '
        Me.lblOption.AutoSize = True
        Me.lblOption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOption.Location = New System.Drawing.Point(561, 332)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Size = New System.Drawing.Size(40, 15)
        Me.lblOption.TabIndex = 940
        Me.lblOption.Tag = "0"
        Me.lblOption.Text = "Option"
        '
        'lblVAT3
        '
        Me.lblVAT3.AutoSize = True
        Me.lblVAT3.Location = New System.Drawing.Point(646, 346)
        Me.lblVAT3.Name = "lblVAT3"
        Me.lblVAT3.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT3.TabIndex = 944
        Me.lblVAT3.Text = "lblVAT3"
        Me.lblVAT3.Visible = False
        '
        'lblVAT2
        '
        Me.lblVAT2.AutoSize = True
        Me.lblVAT2.Location = New System.Drawing.Point(646, 323)
        Me.lblVAT2.Name = "lblVAT2"
        Me.lblVAT2.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT2.TabIndex = 943
        Me.lblVAT2.Text = "lblVAT2"
        Me.lblVAT2.Visible = False
        '
        'lblVAT1
        '
        Me.lblVAT1.AutoSize = True
        Me.lblVAT1.Location = New System.Drawing.Point(646, 303)
        Me.lblVAT1.Name = "lblVAT1"
        Me.lblVAT1.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT1.TabIndex = 942
        Me.lblVAT1.Text = "lblVAT1"
        Me.lblVAT1.Visible = False
        '
        'lblVAT0
        '
        Me.lblVAT0.AutoSize = True
        Me.lblVAT0.Location = New System.Drawing.Point(647, 270)
        Me.lblVAT0.Name = "lblVAT0"
        Me.lblVAT0.Size = New System.Drawing.Size(44, 13)
        Me.lblVAT0.TabIndex = 941
        Me.lblVAT0.Text = "lblVAT0"
        Me.lblVAT0.Visible = False
        '
        'chkVATCalc
        '
        Me.chkVATCalc.AutoSize = True
        Me.chkVATCalc.Location = New System.Drawing.Point(632, 370)
        Me.chkVATCalc.Name = "chkVATCalc"
        Me.chkVATCalc.Size = New System.Drawing.Size(86, 17)
        Me.chkVATCalc.TabIndex = 945
        Me.chkVATCalc.Text = "chkVATCalc"
        Me.chkVATCalc.UseVisualStyleBackColor = True
        Me.chkVATCalc.Visible = False
        '
        'lblAmounts
        '
        Me.lblAmounts.Location = New System.Drawing.Point(577, 233)
        Me.lblAmounts.Name = "lblAmounts"
        Me.lblAmounts.Size = New System.Drawing.Size(58, 13)
        Me.lblAmounts.TabIndex = 946
        Me.lblAmounts.Text = "lblAmounts"
        '
        'msk3
        '
        Me.msk3.Location = New System.Drawing.Point(669, 252)
        Me.msk3.Mask = "00/00/0000"
        Me.msk3.Name = "msk3"
        Me.msk3.Size = New System.Drawing.Size(72, 20)
        Me.msk3.TabIndex = 947
        Me.msk3.ValidatingType = GetType(Date)
        Me.msk3.Visible = False
        '
        'frmRecurringDetails
        '
        Me.AcceptButton = Me.cmd6
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd5
        Me.ClientSize = New System.Drawing.Size(1031, 204)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd7)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.cmd9)
        Me.Controls.Add(Me.msk3)
        Me.Controls.Add(Me.cmd8)
        Me.Controls.Add(Me.pnl1)
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.lblTNr)
        Me.Controls.Add(Me.ChkClearEntryForm)
        Me.Controls.Add(Me.ChkSingleOpen)
        Me.Controls.Add(Me.cmd6)
        Me.Controls.Add(Me.chkEditSplit)
        Me.Controls.Add(Me.lblAmounts)
        Me.Controls.Add(Me.chkVATCalc)
        Me.Controls.Add(Me.chkSingleAllDel)
        Me.Controls.Add(Me.ChkSingleBooking)
        Me.Controls.Add(Me.lblVAT3)
        Me.Controls.Add(Me.lblVAT2)
        Me.Controls.Add(Me.lblVAT1)
        Me.Controls.Add(Me.lblVAT0)
        Me.Controls.Add(Me.lblOption)
        Me.Controls.Add(Me.msk2)
        Me.Controls.Add(Me.lblBlankMask)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.lblCount)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.lst)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRecurringDetails"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Recurring Booking Records"
        Me.pnl.ResumeLayout(False)
        Me.pnl.PerformLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl1.ResumeLayout(False)
        Me.pnl1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
