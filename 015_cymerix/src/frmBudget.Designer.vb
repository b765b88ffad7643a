<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBudget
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
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.txt3 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.txt11 = New System.Windows.Forms.TextBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.txt19 = New System.Windows.Forms.TextBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.txt27 = New System.Windows.Forms.TextBox
        Me.lbl6 = New System.Windows.Forms.Label
        Me.txt5 = New System.Windows.Forms.TextBox
        Me.lbl7 = New System.Windows.Forms.Label
        Me.txt6 = New System.Windows.Forms.TextBox
        Me.lbl21 = New System.Windows.Forms.Label
        Me.txt14 = New System.Windows.Forms.TextBox
        Me.lbl25 = New System.Windows.Forms.Label
        Me.txt13 = New System.Windows.Forms.TextBox
        Me.lbl10 = New System.Windows.Forms.Label
        Me.txt22 = New System.Windows.Forms.TextBox
        Me.lbl29 = New System.Windows.Forms.Label
        Me.txt21 = New System.Windows.Forms.TextBox
        Me.lbl13 = New System.Windows.Forms.Label
        Me.txt30 = New System.Windows.Forms.TextBox
        Me.lbl33 = New System.Windows.Forms.Label
        Me.txt29 = New System.Windows.Forms.TextBox
        Me.lbl16 = New System.Windows.Forms.Label
        Me.txt8 = New System.Windows.Forms.TextBox
        Me.lbl22 = New System.Windows.Forms.Label
        Me.txt7 = New System.Windows.Forms.TextBox
        Me.lbl8 = New System.Windows.Forms.Label
        Me.txt16 = New System.Windows.Forms.TextBox
        Me.lbl26 = New System.Windows.Forms.Label
        Me.txt15 = New System.Windows.Forms.TextBox
        Me.lbl11 = New System.Windows.Forms.Label
        Me.txt24 = New System.Windows.Forms.TextBox
        Me.lbl30 = New System.Windows.Forms.Label
        Me.txt23 = New System.Windows.Forms.TextBox
        Me.lbl14 = New System.Windows.Forms.Label
        Me.txt32 = New System.Windows.Forms.TextBox
        Me.lbl34 = New System.Windows.Forms.Label
        Me.txt31 = New System.Windows.Forms.TextBox
        Me.lbl17 = New System.Windows.Forms.Label
        Me.txt10 = New System.Windows.Forms.TextBox
        Me.lbl23 = New System.Windows.Forms.Label
        Me.txt9 = New System.Windows.Forms.TextBox
        Me.lbl9 = New System.Windows.Forms.Label
        Me.txt18 = New System.Windows.Forms.TextBox
        Me.lbl27 = New System.Windows.Forms.Label
        Me.txt17 = New System.Windows.Forms.TextBox
        Me.lbl12 = New System.Windows.Forms.Label
        Me.txt26 = New System.Windows.Forms.TextBox
        Me.lbl31 = New System.Windows.Forms.Label
        Me.txt25 = New System.Windows.Forms.TextBox
        Me.lbl15 = New System.Windows.Forms.Label
        Me.txt34 = New System.Windows.Forms.TextBox
        Me.lbl35 = New System.Windows.Forms.Label
        Me.txt33 = New System.Windows.Forms.TextBox
        Me.lbl18 = New System.Windows.Forms.Label
        Me.cmd2 = New System.Windows.Forms.Button
        Me.cmd1 = New System.Windows.Forms.Button
        Me.cmd0 = New System.Windows.Forms.Button
        Me.grp0 = New System.Windows.Forms.GroupBox
        Me.opt3 = New System.Windows.Forms.RadioButton
        Me.opt2 = New System.Windows.Forms.RadioButton
        Me.opt1 = New System.Windows.Forms.RadioButton
        Me.opt0 = New System.Windows.Forms.RadioButton
        Me.cbo0 = New System.Windows.Forms.ComboBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl0 = New System.Windows.Forms.Label
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.txt4 = New System.Windows.Forms.TextBox
        Me.txt12 = New System.Windows.Forms.TextBox
        Me.txt20 = New System.Windows.Forms.TextBox
        Me.txt28 = New System.Windows.Forms.TextBox
        Me.txt0 = New System.Windows.Forms.TextBox
        Me.lbl19 = New System.Windows.Forms.Label
        Me.lbl20 = New System.Windows.Forms.Label
        Me.lbl24 = New System.Windows.Forms.Label
        Me.lbl28 = New System.Windows.Forms.Label
        Me.lbl32 = New System.Windows.Forms.Label
        Me.lblFormNum = New System.Windows.Forms.Label
        Me.grp0.SuspendLayout()
        Me.SuspendLayout()
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(19, 114)
        Me.txt1.MaxLength = 0
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(102, 20)
        Me.txt1.TabIndex = 3
        Me.txt1.Tag = "4"
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(16, 98)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(65, 13)
        Me.lbl2.TabIndex = 825
        Me.lbl2.Text = "Yearbudget:"
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(19, 164)
        Me.txt3.MaxLength = 0
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(102, 20)
        Me.txt3.TabIndex = 4
        Me.txt3.Tag = "4"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(16, 148)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(60, 13)
        Me.lbl3.TabIndex = 827
        Me.lbl3.Text = "1st quarter:"
        '
        'txt11
        '
        Me.txt11.Location = New System.Drawing.Point(19, 214)
        Me.txt11.MaxLength = 0
        Me.txt11.Name = "txt11"
        Me.txt11.Size = New System.Drawing.Size(102, 20)
        Me.txt11.TabIndex = 5
        Me.txt11.Tag = "4"
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(16, 198)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(64, 13)
        Me.lbl4.TabIndex = 829
        Me.lbl4.Text = "2nd quarter:"
        '
        'txt19
        '
        Me.txt19.Location = New System.Drawing.Point(19, 264)
        Me.txt19.MaxLength = 0
        Me.txt19.Name = "txt19"
        Me.txt19.Size = New System.Drawing.Size(102, 20)
        Me.txt19.TabIndex = 6
        Me.txt19.Tag = "4"
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(16, 249)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(61, 13)
        Me.lbl5.TabIndex = 831
        Me.lbl5.Text = "3th quarter:"
        '
        'txt27
        '
        Me.txt27.Location = New System.Drawing.Point(19, 314)
        Me.txt27.MaxLength = 0
        Me.txt27.Name = "txt27"
        Me.txt27.Size = New System.Drawing.Size(102, 20)
        Me.txt27.TabIndex = 7
        Me.txt27.Tag = "4"
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(16, 299)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(61, 13)
        Me.lbl6.TabIndex = 833
        Me.lbl6.Text = "4th quarter:"
        '
        'txt5
        '
        Me.txt5.Location = New System.Drawing.Point(182, 164)
        Me.txt5.Name = "txt5"
        Me.txt5.Size = New System.Drawing.Size(102, 20)
        Me.txt5.TabIndex = 8
        Me.txt5.Tag = "4"
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(182, 148)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(44, 13)
        Me.lbl7.TabIndex = 835
        Me.lbl7.Text = "January"
        '
        'txt6
        '
        Me.txt6.Location = New System.Drawing.Point(286, 164)
        Me.txt6.Name = "txt6"
        Me.txt6.Size = New System.Drawing.Size(52, 20)
        Me.txt6.TabIndex = 9
        Me.txt6.Tag = "522"
        '
        'lbl21
        '
        Me.lbl21.AutoSize = True
        Me.lbl21.Location = New System.Drawing.Point(303, 148)
        Me.lbl21.Name = "lbl21"
        Me.lbl21.Size = New System.Drawing.Size(15, 13)
        Me.lbl21.TabIndex = 837
        Me.lbl21.Text = "%"
        '
        'txt14
        '
        Me.txt14.Location = New System.Drawing.Point(286, 214)
        Me.txt14.Name = "txt14"
        Me.txt14.Size = New System.Drawing.Size(52, 20)
        Me.txt14.TabIndex = 15
        Me.txt14.Tag = "522"
        '
        'lbl25
        '
        Me.lbl25.AutoSize = True
        Me.lbl25.Location = New System.Drawing.Point(303, 198)
        Me.lbl25.Name = "lbl25"
        Me.lbl25.Size = New System.Drawing.Size(15, 13)
        Me.lbl25.TabIndex = 841
        Me.lbl25.Text = "%"
        '
        'txt13
        '
        Me.txt13.Location = New System.Drawing.Point(182, 214)
        Me.txt13.Name = "txt13"
        Me.txt13.Size = New System.Drawing.Size(102, 20)
        Me.txt13.TabIndex = 14
        Me.txt13.Tag = "4"
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(182, 198)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(27, 13)
        Me.lbl10.TabIndex = 839
        Me.lbl10.Text = "April"
        '
        'txt22
        '
        Me.txt22.Location = New System.Drawing.Point(286, 264)
        Me.txt22.Name = "txt22"
        Me.txt22.Size = New System.Drawing.Size(52, 20)
        Me.txt22.TabIndex = 21
        Me.txt22.Tag = "522"
        '
        'lbl29
        '
        Me.lbl29.AutoSize = True
        Me.lbl29.Location = New System.Drawing.Point(303, 249)
        Me.lbl29.Name = "lbl29"
        Me.lbl29.Size = New System.Drawing.Size(15, 13)
        Me.lbl29.TabIndex = 845
        Me.lbl29.Text = "%"
        '
        'txt21
        '
        Me.txt21.Location = New System.Drawing.Point(182, 264)
        Me.txt21.Name = "txt21"
        Me.txt21.Size = New System.Drawing.Size(102, 20)
        Me.txt21.TabIndex = 20
        Me.txt21.Tag = "4"
        '
        'lbl13
        '
        Me.lbl13.AutoSize = True
        Me.lbl13.Location = New System.Drawing.Point(182, 249)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(25, 13)
        Me.lbl13.TabIndex = 843
        Me.lbl13.Text = "July"
        '
        'txt30
        '
        Me.txt30.Location = New System.Drawing.Point(286, 314)
        Me.txt30.Name = "txt30"
        Me.txt30.Size = New System.Drawing.Size(52, 20)
        Me.txt30.TabIndex = 27
        Me.txt30.Tag = "522"
        '
        'lbl33
        '
        Me.lbl33.AutoSize = True
        Me.lbl33.Location = New System.Drawing.Point(303, 299)
        Me.lbl33.Name = "lbl33"
        Me.lbl33.Size = New System.Drawing.Size(15, 13)
        Me.lbl33.TabIndex = 849
        Me.lbl33.Text = "%"
        '
        'txt29
        '
        Me.txt29.Location = New System.Drawing.Point(182, 314)
        Me.txt29.Name = "txt29"
        Me.txt29.Size = New System.Drawing.Size(102, 20)
        Me.txt29.TabIndex = 26
        Me.txt29.Tag = "4"
        '
        'lbl16
        '
        Me.lbl16.AutoSize = True
        Me.lbl16.Location = New System.Drawing.Point(182, 299)
        Me.lbl16.Name = "lbl16"
        Me.lbl16.Size = New System.Drawing.Size(45, 13)
        Me.lbl16.TabIndex = 847
        Me.lbl16.Text = "October"
        '
        'txt8
        '
        Me.txt8.Location = New System.Drawing.Point(451, 164)
        Me.txt8.Name = "txt8"
        Me.txt8.Size = New System.Drawing.Size(52, 20)
        Me.txt8.TabIndex = 11
        Me.txt8.Tag = "522"
        '
        'lbl22
        '
        Me.lbl22.AutoSize = True
        Me.lbl22.Location = New System.Drawing.Point(470, 148)
        Me.lbl22.Name = "lbl22"
        Me.lbl22.Size = New System.Drawing.Size(15, 13)
        Me.lbl22.TabIndex = 853
        Me.lbl22.Text = "%"
        '
        'txt7
        '
        Me.txt7.Location = New System.Drawing.Point(347, 164)
        Me.txt7.Name = "txt7"
        Me.txt7.Size = New System.Drawing.Size(102, 20)
        Me.txt7.TabIndex = 10
        Me.txt7.Tag = "4"
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(347, 148)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(48, 13)
        Me.lbl8.TabIndex = 851
        Me.lbl8.Text = "February"
        '
        'txt16
        '
        Me.txt16.Location = New System.Drawing.Point(451, 214)
        Me.txt16.Name = "txt16"
        Me.txt16.Size = New System.Drawing.Size(52, 20)
        Me.txt16.TabIndex = 17
        Me.txt16.Tag = "522"
        '
        'lbl26
        '
        Me.lbl26.AutoSize = True
        Me.lbl26.Location = New System.Drawing.Point(470, 198)
        Me.lbl26.Name = "lbl26"
        Me.lbl26.Size = New System.Drawing.Size(15, 13)
        Me.lbl26.TabIndex = 857
        Me.lbl26.Text = "%"
        '
        'txt15
        '
        Me.txt15.Location = New System.Drawing.Point(347, 214)
        Me.txt15.Name = "txt15"
        Me.txt15.Size = New System.Drawing.Size(102, 20)
        Me.txt15.TabIndex = 16
        Me.txt15.Tag = "4"
        '
        'lbl11
        '
        Me.lbl11.AutoSize = True
        Me.lbl11.Location = New System.Drawing.Point(347, 198)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(27, 13)
        Me.lbl11.TabIndex = 855
        Me.lbl11.Text = "May"
        '
        'txt24
        '
        Me.txt24.Location = New System.Drawing.Point(451, 264)
        Me.txt24.Name = "txt24"
        Me.txt24.Size = New System.Drawing.Size(52, 20)
        Me.txt24.TabIndex = 23
        Me.txt24.Tag = "522"
        '
        'lbl30
        '
        Me.lbl30.AutoSize = True
        Me.lbl30.Location = New System.Drawing.Point(470, 249)
        Me.lbl30.Name = "lbl30"
        Me.lbl30.Size = New System.Drawing.Size(15, 13)
        Me.lbl30.TabIndex = 861
        Me.lbl30.Text = "%"
        '
        'txt23
        '
        Me.txt23.Location = New System.Drawing.Point(347, 264)
        Me.txt23.Name = "txt23"
        Me.txt23.Size = New System.Drawing.Size(102, 20)
        Me.txt23.TabIndex = 22
        Me.txt23.Tag = "4"
        '
        'lbl14
        '
        Me.lbl14.AutoSize = True
        Me.lbl14.Location = New System.Drawing.Point(347, 249)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.Size = New System.Drawing.Size(40, 13)
        Me.lbl14.TabIndex = 859
        Me.lbl14.Text = "August"
        '
        'txt32
        '
        Me.txt32.Location = New System.Drawing.Point(451, 314)
        Me.txt32.Name = "txt32"
        Me.txt32.Size = New System.Drawing.Size(52, 20)
        Me.txt32.TabIndex = 29
        Me.txt32.Tag = "522"
        '
        'lbl34
        '
        Me.lbl34.AutoSize = True
        Me.lbl34.Location = New System.Drawing.Point(470, 299)
        Me.lbl34.Name = "lbl34"
        Me.lbl34.Size = New System.Drawing.Size(15, 13)
        Me.lbl34.TabIndex = 865
        Me.lbl34.Text = "%"
        '
        'txt31
        '
        Me.txt31.Location = New System.Drawing.Point(347, 314)
        Me.txt31.Name = "txt31"
        Me.txt31.Size = New System.Drawing.Size(102, 20)
        Me.txt31.TabIndex = 28
        Me.txt31.Tag = "4"
        '
        'lbl17
        '
        Me.lbl17.AutoSize = True
        Me.lbl17.Location = New System.Drawing.Point(347, 299)
        Me.lbl17.Name = "lbl17"
        Me.lbl17.Size = New System.Drawing.Size(56, 13)
        Me.lbl17.TabIndex = 863
        Me.lbl17.Text = "November"
        '
        'txt10
        '
        Me.txt10.Location = New System.Drawing.Point(615, 164)
        Me.txt10.Name = "txt10"
        Me.txt10.Size = New System.Drawing.Size(52, 20)
        Me.txt10.TabIndex = 13
        Me.txt10.Tag = "522"
        '
        'lbl23
        '
        Me.lbl23.AutoSize = True
        Me.lbl23.Location = New System.Drawing.Point(632, 148)
        Me.lbl23.Name = "lbl23"
        Me.lbl23.Size = New System.Drawing.Size(15, 13)
        Me.lbl23.TabIndex = 869
        Me.lbl23.Text = "%"
        '
        'txt9
        '
        Me.txt9.Location = New System.Drawing.Point(511, 164)
        Me.txt9.Name = "txt9"
        Me.txt9.Size = New System.Drawing.Size(102, 20)
        Me.txt9.TabIndex = 12
        Me.txt9.Tag = "4"
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(508, 148)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(37, 13)
        Me.lbl9.TabIndex = 867
        Me.lbl9.Text = "March"
        '
        'txt18
        '
        Me.txt18.Location = New System.Drawing.Point(615, 214)
        Me.txt18.Name = "txt18"
        Me.txt18.Size = New System.Drawing.Size(52, 20)
        Me.txt18.TabIndex = 19
        Me.txt18.Tag = "522"
        '
        'lbl27
        '
        Me.lbl27.AutoSize = True
        Me.lbl27.Location = New System.Drawing.Point(632, 198)
        Me.lbl27.Name = "lbl27"
        Me.lbl27.Size = New System.Drawing.Size(15, 13)
        Me.lbl27.TabIndex = 873
        Me.lbl27.Text = "%"
        '
        'txt17
        '
        Me.txt17.Location = New System.Drawing.Point(511, 214)
        Me.txt17.Name = "txt17"
        Me.txt17.Size = New System.Drawing.Size(102, 20)
        Me.txt17.TabIndex = 18
        Me.txt17.Tag = "4"
        '
        'lbl12
        '
        Me.lbl12.AutoSize = True
        Me.lbl12.Location = New System.Drawing.Point(508, 198)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(30, 13)
        Me.lbl12.TabIndex = 871
        Me.lbl12.Text = "June"
        '
        'txt26
        '
        Me.txt26.Location = New System.Drawing.Point(615, 264)
        Me.txt26.Name = "txt26"
        Me.txt26.Size = New System.Drawing.Size(52, 20)
        Me.txt26.TabIndex = 25
        Me.txt26.Tag = "522"
        '
        'lbl31
        '
        Me.lbl31.AutoSize = True
        Me.lbl31.Location = New System.Drawing.Point(632, 249)
        Me.lbl31.Name = "lbl31"
        Me.lbl31.Size = New System.Drawing.Size(15, 13)
        Me.lbl31.TabIndex = 877
        Me.lbl31.Text = "%"
        '
        'txt25
        '
        Me.txt25.Location = New System.Drawing.Point(511, 264)
        Me.txt25.Name = "txt25"
        Me.txt25.Size = New System.Drawing.Size(102, 20)
        Me.txt25.TabIndex = 24
        Me.txt25.Tag = "4"
        '
        'lbl15
        '
        Me.lbl15.AutoSize = True
        Me.lbl15.Location = New System.Drawing.Point(508, 249)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.Size = New System.Drawing.Size(58, 13)
        Me.lbl15.TabIndex = 875
        Me.lbl15.Text = "September"
        '
        'txt34
        '
        Me.txt34.Location = New System.Drawing.Point(615, 314)
        Me.txt34.Name = "txt34"
        Me.txt34.Size = New System.Drawing.Size(52, 20)
        Me.txt34.TabIndex = 31
        Me.txt34.Tag = "522"
        '
        'lbl35
        '
        Me.lbl35.AutoSize = True
        Me.lbl35.Location = New System.Drawing.Point(632, 299)
        Me.lbl35.Name = "lbl35"
        Me.lbl35.Size = New System.Drawing.Size(15, 13)
        Me.lbl35.TabIndex = 881
        Me.lbl35.Text = "%"
        '
        'txt33
        '
        Me.txt33.Location = New System.Drawing.Point(511, 314)
        Me.txt33.Name = "txt33"
        Me.txt33.Size = New System.Drawing.Size(102, 20)
        Me.txt33.TabIndex = 30
        Me.txt33.Tag = "4"
        '
        'lbl18
        '
        Me.lbl18.AutoSize = True
        Me.lbl18.Location = New System.Drawing.Point(508, 299)
        Me.lbl18.Name = "lbl18"
        Me.lbl18.Size = New System.Drawing.Size(56, 13)
        Me.lbl18.TabIndex = 879
        Me.lbl18.Text = "December"
        '
        'cmd2
        '
        Me.cmd2.Location = New System.Drawing.Point(547, 92)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(119, 25)
        Me.cmd2.TabIndex = 885
        Me.cmd2.Text = "&Delete"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Location = New System.Drawing.Point(547, 58)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(119, 25)
        Me.cmd1.TabIndex = 883
        Me.cmd1.Text = "S&ave"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(547, 15)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(119, 25)
        Me.cmd0.TabIndex = 882
        Me.cmd0.Text = "C&lose"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.opt3)
        Me.grp0.Controls.Add(Me.opt2)
        Me.grp0.Controls.Add(Me.opt1)
        Me.grp0.Controls.Add(Me.opt0)
        Me.grp0.Location = New System.Drawing.Point(314, 12)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(191, 123)
        Me.grp0.TabIndex = 2
        Me.grp0.TabStop = False
        Me.grp0.Text = "Methode"
        '
        'opt3
        '
        Me.opt3.AutoSize = True
        Me.opt3.Location = New System.Drawing.Point(23, 96)
        Me.opt3.Name = "opt3"
        Me.opt3.Size = New System.Drawing.Size(131, 17)
        Me.opt3.TabIndex = 3
        Me.opt3.Text = "Budget per period in &%"
        Me.opt3.UseVisualStyleBackColor = True
        '
        'opt2
        '
        Me.opt2.AutoSize = True
        Me.opt2.Location = New System.Drawing.Point(23, 75)
        Me.opt2.Name = "opt2"
        Me.opt2.Size = New System.Drawing.Size(109, 17)
        Me.opt2.TabIndex = 2
        Me.opt2.Text = "Budget per period"
        Me.opt2.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(23, 54)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(113, 17)
        Me.opt1.TabIndex = 1
        Me.opt1.Text = "Budget per &quarter"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Checked = True
        Me.opt0.Location = New System.Drawing.Point(23, 33)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(100, 17)
        Me.opt0.TabIndex = 0
        Me.opt0.TabStop = True
        Me.opt0.Text = "Budget per year"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(117, 44)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(75, 21)
        Me.cbo0.TabIndex = 1
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(16, 49)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(89, 13)
        Me.lbl1.TabIndex = 889
        Me.lbl1.Text = "Accounting-Year:"
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(16, 25)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(67, 13)
        Me.lbl0.TabIndex = 888
        Me.lbl0.Text = "Account Nr.:"
        '
        'txt2
        '
        Me.txt2.BackColor = System.Drawing.SystemColors.Control
        Me.txt2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt2.Location = New System.Drawing.Point(123, 118)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(52, 13)
        Me.txt2.TabIndex = 890
        Me.txt2.Text = "100.00"
        Me.txt2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt4
        '
        Me.txt4.BackColor = System.Drawing.SystemColors.Control
        Me.txt4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt4.Location = New System.Drawing.Point(123, 168)
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(52, 13)
        Me.txt4.TabIndex = 891
        Me.txt4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt12
        '
        Me.txt12.BackColor = System.Drawing.SystemColors.Control
        Me.txt12.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt12.Location = New System.Drawing.Point(123, 218)
        Me.txt12.Name = "txt12"
        Me.txt12.Size = New System.Drawing.Size(52, 13)
        Me.txt12.TabIndex = 892
        Me.txt12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt20
        '
        Me.txt20.BackColor = System.Drawing.SystemColors.Control
        Me.txt20.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt20.Location = New System.Drawing.Point(123, 268)
        Me.txt20.Name = "txt20"
        Me.txt20.Size = New System.Drawing.Size(52, 13)
        Me.txt20.TabIndex = 893
        Me.txt20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt28
        '
        Me.txt28.BackColor = System.Drawing.SystemColors.Control
        Me.txt28.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt28.Location = New System.Drawing.Point(123, 318)
        Me.txt28.Name = "txt28"
        Me.txt28.Size = New System.Drawing.Size(52, 13)
        Me.txt28.TabIndex = 894
        Me.txt28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txt0
        '
        Me.txt0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt0.Location = New System.Drawing.Point(117, 25)
        Me.txt0.Name = "txt0"
        Me.txt0.ReadOnly = True
        Me.txt0.Size = New System.Drawing.Size(108, 13)
        Me.txt0.TabIndex = 0
        '
        'lbl19
        '
        Me.lbl19.AutoSize = True
        Me.lbl19.Location = New System.Drawing.Point(142, 98)
        Me.lbl19.Name = "lbl19"
        Me.lbl19.Size = New System.Drawing.Size(15, 13)
        Me.lbl19.TabIndex = 896
        Me.lbl19.Text = "%"
        '
        'lbl20
        '
        Me.lbl20.AutoSize = True
        Me.lbl20.Location = New System.Drawing.Point(142, 148)
        Me.lbl20.Name = "lbl20"
        Me.lbl20.Size = New System.Drawing.Size(15, 13)
        Me.lbl20.TabIndex = 897
        Me.lbl20.Text = "%"
        '
        'lbl24
        '
        Me.lbl24.AutoSize = True
        Me.lbl24.Location = New System.Drawing.Point(142, 198)
        Me.lbl24.Name = "lbl24"
        Me.lbl24.Size = New System.Drawing.Size(15, 13)
        Me.lbl24.TabIndex = 898
        Me.lbl24.Text = "%"
        '
        'lbl28
        '
        Me.lbl28.AutoSize = True
        Me.lbl28.Location = New System.Drawing.Point(142, 249)
        Me.lbl28.Name = "lbl28"
        Me.lbl28.Size = New System.Drawing.Size(15, 13)
        Me.lbl28.TabIndex = 899
        Me.lbl28.Text = "%"
        '
        'lbl32
        '
        Me.lbl32.AutoSize = True
        Me.lbl32.Location = New System.Drawing.Point(142, 299)
        Me.lbl32.Name = "lbl32"
        Me.lbl32.Size = New System.Drawing.Size(15, 13)
        Me.lbl32.TabIndex = 900
        Me.lbl32.Text = "%"
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(577, -4)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(96, 16)
        Me.lblFormNum.TabIndex = 901
        Me.lblFormNum.Text = "7.80.03.001"
        '
        'frmBudget
        '
        Me.AcceptButton = Me.cmd1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(674, 351)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblFormNum)
        Me.Controls.Add(Me.lbl32)
        Me.Controls.Add(Me.lbl28)
        Me.Controls.Add(Me.lbl24)
        Me.Controls.Add(Me.lbl20)
        Me.Controls.Add(Me.lbl19)
        Me.Controls.Add(Me.txt0)
        Me.Controls.Add(Me.txt28)
        Me.Controls.Add(Me.txt20)
        Me.Controls.Add(Me.txt12)
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.lbl0)
        Me.Controls.Add(Me.cbo0)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.txt34)
        Me.Controls.Add(Me.lbl35)
        Me.Controls.Add(Me.txt33)
        Me.Controls.Add(Me.lbl18)
        Me.Controls.Add(Me.txt26)
        Me.Controls.Add(Me.lbl31)
        Me.Controls.Add(Me.txt25)
        Me.Controls.Add(Me.lbl15)
        Me.Controls.Add(Me.txt18)
        Me.Controls.Add(Me.lbl27)
        Me.Controls.Add(Me.txt17)
        Me.Controls.Add(Me.lbl12)
        Me.Controls.Add(Me.txt10)
        Me.Controls.Add(Me.lbl23)
        Me.Controls.Add(Me.txt9)
        Me.Controls.Add(Me.lbl9)
        Me.Controls.Add(Me.txt32)
        Me.Controls.Add(Me.lbl34)
        Me.Controls.Add(Me.txt31)
        Me.Controls.Add(Me.lbl17)
        Me.Controls.Add(Me.txt24)
        Me.Controls.Add(Me.lbl30)
        Me.Controls.Add(Me.txt23)
        Me.Controls.Add(Me.lbl14)
        Me.Controls.Add(Me.txt16)
        Me.Controls.Add(Me.lbl26)
        Me.Controls.Add(Me.txt15)
        Me.Controls.Add(Me.lbl11)
        Me.Controls.Add(Me.txt8)
        Me.Controls.Add(Me.lbl22)
        Me.Controls.Add(Me.txt7)
        Me.Controls.Add(Me.lbl8)
        Me.Controls.Add(Me.txt30)
        Me.Controls.Add(Me.lbl33)
        Me.Controls.Add(Me.txt29)
        Me.Controls.Add(Me.lbl16)
        Me.Controls.Add(Me.txt22)
        Me.Controls.Add(Me.lbl29)
        Me.Controls.Add(Me.txt21)
        Me.Controls.Add(Me.lbl13)
        Me.Controls.Add(Me.txt14)
        Me.Controls.Add(Me.lbl25)
        Me.Controls.Add(Me.txt13)
        Me.Controls.Add(Me.lbl10)
        Me.Controls.Add(Me.txt6)
        Me.Controls.Add(Me.lbl21)
        Me.Controls.Add(Me.txt5)
        Me.Controls.Add(Me.lbl7)
        Me.Controls.Add(Me.txt27)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.txt19)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.txt11)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBudget"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Budget"
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt19 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txt27 As System.Windows.Forms.TextBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents lbl21 As System.Windows.Forms.Label
    Friend WithEvents txt14 As System.Windows.Forms.TextBox
    Friend WithEvents lbl25 As System.Windows.Forms.Label
    Friend WithEvents txt13 As System.Windows.Forms.TextBox
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents txt22 As System.Windows.Forms.TextBox
    Friend WithEvents lbl29 As System.Windows.Forms.Label
    Friend WithEvents txt21 As System.Windows.Forms.TextBox
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents txt30 As System.Windows.Forms.TextBox
    Friend WithEvents lbl33 As System.Windows.Forms.Label
    Friend WithEvents txt29 As System.Windows.Forms.TextBox
    Friend WithEvents lbl16 As System.Windows.Forms.Label
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents lbl22 As System.Windows.Forms.Label
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents txt16 As System.Windows.Forms.TextBox
    Friend WithEvents lbl26 As System.Windows.Forms.Label
    Friend WithEvents txt15 As System.Windows.Forms.TextBox
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents txt24 As System.Windows.Forms.TextBox
    Friend WithEvents lbl30 As System.Windows.Forms.Label
    Friend WithEvents txt23 As System.Windows.Forms.TextBox
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents txt32 As System.Windows.Forms.TextBox
    Friend WithEvents lbl34 As System.Windows.Forms.Label
    Friend WithEvents txt31 As System.Windows.Forms.TextBox
    Friend WithEvents lbl17 As System.Windows.Forms.Label
    Friend WithEvents txt10 As System.Windows.Forms.TextBox
    Friend WithEvents lbl23 As System.Windows.Forms.Label
    Friend WithEvents txt9 As System.Windows.Forms.TextBox
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents txt18 As System.Windows.Forms.TextBox
    Friend WithEvents lbl27 As System.Windows.Forms.Label
    Friend WithEvents txt17 As System.Windows.Forms.TextBox
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents txt26 As System.Windows.Forms.TextBox
    Friend WithEvents lbl31 As System.Windows.Forms.Label
    Friend WithEvents txt25 As System.Windows.Forms.TextBox
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents txt34 As System.Windows.Forms.TextBox
    Friend WithEvents lbl35 As System.Windows.Forms.Label
    Friend WithEvents txt33 As System.Windows.Forms.TextBox
    Friend WithEvents lbl18 As System.Windows.Forms.Label
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents opt3 As System.Windows.Forms.RadioButton
    Friend WithEvents opt2 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents txt12 As System.Windows.Forms.TextBox
    Friend WithEvents txt20 As System.Windows.Forms.TextBox
    Friend WithEvents txt28 As System.Windows.Forms.TextBox
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl19 As System.Windows.Forms.Label
    Friend WithEvents lbl20 As System.Windows.Forms.Label
    Friend WithEvents lbl24 As System.Windows.Forms.Label
    Friend WithEvents lbl28 As System.Windows.Forms.Label
    Friend WithEvents lbl32 As System.Windows.Forms.Label
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
End Class
