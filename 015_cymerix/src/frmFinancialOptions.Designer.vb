Partial Class frmFinancialOptions
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFinancialOptions))
        Me.tabc = New System.Windows.Forms.TabControl()
        Me.tbp0 = New System.Windows.Forms.TabPage()
        Me.pnl0 = New System.Windows.Forms.Panel()
        Me.tabc2 = New System.Windows.Forms.TabControl()
        Me.tbp7 = New System.Windows.Forms.TabPage()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.lblNum0 = New System.Windows.Forms.Label()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.chk0 = New System.Windows.Forms.CheckBox()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.tbp8 = New System.Windows.Forms.TabPage()
        Me.lblMod = New System.Windows.Forms.Label()
        Me.lblOption = New System.Windows.Forms.Label()
        Me.chkLoad = New System.Windows.Forms.CheckBox()
        Me.cmd8 = New System.Windows.Forms.Button()
        Me.pan0 = New System.Windows.Forms.Panel()
        Me.grp18 = New System.Windows.Forms.GroupBox()
        Me.txt36 = New System.Windows.Forms.TextBox()
        Me.lkpInfo3 = New System.Windows.Forms.Label()
        Me.lkpInfo2 = New System.Windows.Forms.Label()
        Me.txt33 = New System.Windows.Forms.TextBox()
        Me.lkp6 = New System.Windows.Forms.Button()
        Me.lkpInfo1 = New System.Windows.Forms.Label()
        Me.lbl50 = New System.Windows.Forms.Label()
        Me.lbl49 = New System.Windows.Forms.Label()
        Me.grp19 = New System.Windows.Forms.GroupBox()
        Me.lkp9 = New System.Windows.Forms.Button()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txt39 = New System.Windows.Forms.TextBox()
        Me.lbl53 = New System.Windows.Forms.Label()
        Me.lkp8 = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txt38 = New System.Windows.Forms.TextBox()
        Me.lbl52 = New System.Windows.Forms.Label()
        Me.lkp7 = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txt37 = New System.Windows.Forms.TextBox()
        Me.lbl51 = New System.Windows.Forms.Label()
        Me.grp17 = New System.Windows.Forms.GroupBox()
        Me.lbl48 = New System.Windows.Forms.Label()
        Me.lbl47 = New System.Windows.Forms.Label()
        Me.txt35 = New System.Windows.Forms.TextBox()
        Me.txt34 = New System.Windows.Forms.TextBox()
        Me.chk11 = New System.Windows.Forms.CheckBox()
        Me.grp16 = New System.Windows.Forms.GroupBox()
        Me.chk13 = New System.Windows.Forms.CheckBox()
        Me.chk12 = New System.Windows.Forms.CheckBox()
        Me.txt32 = New System.Windows.Forms.TextBox()
        Me.lbl46 = New System.Windows.Forms.Label()
        Me.chk10 = New System.Windows.Forms.CheckBox()
        Me.tbp9 = New System.Windows.Forms.TabPage()
        Me.txt43 = New System.Windows.Forms.TextBox()
        Me.lbl58 = New System.Windows.Forms.Label()
        Me.txt42 = New System.Windows.Forms.TextBox()
        Me.lbl57 = New System.Windows.Forms.Label()
        Me.txt41 = New System.Windows.Forms.TextBox()
        Me.lbl56 = New System.Windows.Forms.Label()
        Me.txt40 = New System.Windows.Forms.TextBox()
        Me.lbl55 = New System.Windows.Forms.Label()
        Me.lbl54 = New System.Windows.Forms.Label()
        Me.lblFormNum = New System.Windows.Forms.Label()
        Me.tbp10 = New System.Windows.Forms.TabPage()
        Me.lbl109 = New System.Windows.Forms.Label()
        Me.lbl105 = New System.Windows.Forms.Label()
        Me.lbl106 = New System.Windows.Forms.Label()
        Me.lbl107 = New System.Windows.Forms.Label()
        Me.lbl108 = New System.Windows.Forms.Label()
        Me.txt77 = New System.Windows.Forms.TextBox()
        Me.txt78 = New System.Windows.Forms.TextBox()
        Me.txt79 = New System.Windows.Forms.TextBox()
        Me.txt76 = New System.Windows.Forms.TextBox()
        Me.txt75 = New System.Windows.Forms.TextBox()
        Me.lbl100 = New System.Windows.Forms.Label()
        Me.lbl101 = New System.Windows.Forms.Label()
        Me.lbl102 = New System.Windows.Forms.Label()
        Me.lbl103 = New System.Windows.Forms.Label()
        Me.lbl104 = New System.Windows.Forms.Label()
        Me.txt74 = New System.Windows.Forms.TextBox()
        Me.txt73 = New System.Windows.Forms.TextBox()
        Me.txt72 = New System.Windows.Forms.TextBox()
        Me.txt71 = New System.Windows.Forms.TextBox()
        Me.txt70 = New System.Windows.Forms.TextBox()
        Me.txt80 = New System.Windows.Forms.TextBox()
        Me.cbo8 = New System.Windows.Forms.ComboBox()
        Me.cbo7 = New System.Windows.Forms.ComboBox()
        Me.lbl112 = New System.Windows.Forms.Label()
        Me.lbl111 = New System.Windows.Forms.Label()
        Me.lbl110 = New System.Windows.Forms.Label()
        Me.chk45 = New System.Windows.Forms.CheckBox()
        Me.lkpInfo15 = New System.Windows.Forms.Label()
        Me.lkp21 = New System.Windows.Forms.Button()
        Me.lkpInfo14 = New System.Windows.Forms.Label()
        Me.lkp20 = New System.Windows.Forms.Button()
        Me.lkpInfo13 = New System.Windows.Forms.Label()
        Me.lkpInfo12 = New System.Windows.Forms.Label()
        Me.lkpInfo11 = New System.Windows.Forms.Label()
        Me.lkpInfo10 = New System.Windows.Forms.Label()
        Me.lkpInfo9 = New System.Windows.Forms.Label()
        Me.lkp19 = New System.Windows.Forms.Button()
        Me.lkp18 = New System.Windows.Forms.Button()
        Me.lkp17 = New System.Windows.Forms.Button()
        Me.lkp16 = New System.Windows.Forms.Button()
        Me.lkp15 = New System.Windows.Forms.Button()
        Me.lbl95 = New System.Windows.Forms.Label()
        Me.lbl96 = New System.Windows.Forms.Label()
        Me.lbl97 = New System.Windows.Forms.Label()
        Me.lbl98 = New System.Windows.Forms.Label()
        Me.lbl99 = New System.Windows.Forms.Label()
        Me.txt69 = New System.Windows.Forms.TextBox()
        Me.txt68 = New System.Windows.Forms.TextBox()
        Me.txt67 = New System.Windows.Forms.TextBox()
        Me.txt66 = New System.Windows.Forms.TextBox()
        Me.txt65 = New System.Windows.Forms.TextBox()
        Me.txt64 = New System.Windows.Forms.TextBox()
        Me.lbl94 = New System.Windows.Forms.Label()
        Me.txt63 = New System.Windows.Forms.TextBox()
        Me.lbl93 = New System.Windows.Forms.Label()
        Me.tbp1 = New System.Windows.Forms.TabPage()
        Me.pnl1 = New System.Windows.Forms.Panel()
        Me.tabc3 = New System.Windows.Forms.TabControl()
        Me.tbp11 = New System.Windows.Forms.TabPage()
        Me.lblNum1 = New System.Windows.Forms.Label()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.lblCurrency = New System.Windows.Forms.Label()
        Me.lkpInfo0 = New System.Windows.Forms.Label()
        Me.lkp0 = New System.Windows.Forms.Button()
        Me.lkpa1 = New System.Windows.Forms.Button()
        Me.txt4 = New System.Windows.Forms.TextBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.chk7 = New System.Windows.Forms.CheckBox()
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.opt3 = New System.Windows.Forms.RadioButton()
        Me.opt2 = New System.Windows.Forms.RadioButton()
        Me.opt1 = New System.Windows.Forms.RadioButton()
        Me.opt0 = New System.Windows.Forms.RadioButton()
        Me.chk5 = New System.Windows.Forms.CheckBox()
        Me.chk6 = New System.Windows.Forms.CheckBox()
        Me.chk4 = New System.Windows.Forms.CheckBox()
        Me.txt3 = New System.Windows.Forms.TextBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.tbp12 = New System.Windows.Forms.TabPage()
        Me.txt47 = New System.Windows.Forms.TextBox()
        Me.lbl92 = New System.Windows.Forms.Label()
        Me.lbl91 = New System.Windows.Forms.Label()
        Me.txt61 = New System.Windows.Forms.TextBox()
        Me.txt62 = New System.Windows.Forms.TextBox()
        Me.lbl88 = New System.Windows.Forms.Label()
        Me.lbl89 = New System.Windows.Forms.Label()
        Me.lbl90 = New System.Windows.Forms.Label()
        Me.txt60 = New System.Windows.Forms.TextBox()
        Me.txt59 = New System.Windows.Forms.TextBox()
        Me.txt58 = New System.Windows.Forms.TextBox()
        Me.lbl83 = New System.Windows.Forms.Label()
        Me.lbl84 = New System.Windows.Forms.Label()
        Me.lbl85 = New System.Windows.Forms.Label()
        Me.lbl86 = New System.Windows.Forms.Label()
        Me.lbl87 = New System.Windows.Forms.Label()
        Me.txt57 = New System.Windows.Forms.TextBox()
        Me.txt56 = New System.Windows.Forms.TextBox()
        Me.txt55 = New System.Windows.Forms.TextBox()
        Me.txt54 = New System.Windows.Forms.TextBox()
        Me.txt53 = New System.Windows.Forms.TextBox()
        Me.chk44 = New System.Windows.Forms.CheckBox()
        Me.lbl81 = New System.Windows.Forms.Label()
        Me.lbl82 = New System.Windows.Forms.Label()
        Me.txt52 = New System.Windows.Forms.TextBox()
        Me.txt51 = New System.Windows.Forms.TextBox()
        Me.lkpInfo8 = New System.Windows.Forms.Label()
        Me.lkpInfo7 = New System.Windows.Forms.Label()
        Me.lkpInfo6 = New System.Windows.Forms.Label()
        Me.lkp14 = New System.Windows.Forms.Button()
        Me.lkp13 = New System.Windows.Forms.Button()
        Me.lkp12 = New System.Windows.Forms.Button()
        Me.lbl78 = New System.Windows.Forms.Label()
        Me.lbl79 = New System.Windows.Forms.Label()
        Me.lbl80 = New System.Windows.Forms.Label()
        Me.txt50 = New System.Windows.Forms.TextBox()
        Me.txt49 = New System.Windows.Forms.TextBox()
        Me.txt48 = New System.Windows.Forms.TextBox()
        Me.lkpInfo5 = New System.Windows.Forms.Label()
        Me.lkpInfo4 = New System.Windows.Forms.Label()
        Me.lkp11 = New System.Windows.Forms.Button()
        Me.lkp10 = New System.Windows.Forms.Button()
        Me.lbl77 = New System.Windows.Forms.Label()
        Me.txt46 = New System.Windows.Forms.TextBox()
        Me.lbl76 = New System.Windows.Forms.Label()
        Me.tbp13 = New System.Windows.Forms.TabPage()
        Me.txt82 = New System.Windows.Forms.TextBox()
        Me.lbl117 = New System.Windows.Forms.Label()
        Me.txt81 = New System.Windows.Forms.TextBox()
        Me.lbl116 = New System.Windows.Forms.Label()
        Me.txt84 = New System.Windows.Forms.TextBox()
        Me.lbl115 = New System.Windows.Forms.Label()
        Me.txt83 = New System.Windows.Forms.TextBox()
        Me.lbl114 = New System.Windows.Forms.Label()
        Me.lbl113 = New System.Windows.Forms.Label()
        Me.tbp2 = New System.Windows.Forms.TabPage()
        Me.pnl2 = New System.Windows.Forms.Panel()
        Me.tabc4 = New System.Windows.Forms.TabControl()
        Me.tbp16 = New System.Windows.Forms.TabPage()
        Me.grp = New System.Windows.Forms.GroupBox()
        Me.txt87 = New System.Windows.Forms.TextBox()
        Me.lbl118 = New System.Windows.Forms.Label()
        Me.txt86 = New System.Windows.Forms.TextBox()
        Me.txt85 = New System.Windows.Forms.TextBox()
        Me.cmd9 = New System.Windows.Forms.Button()
        Me.lbl119 = New System.Windows.Forms.Label()
        Me.lblNum2 = New System.Windows.Forms.Label()
        Me.chk57 = New System.Windows.Forms.CheckBox()
        Me.chk54 = New System.Windows.Forms.CheckBox()
        Me.chk53 = New System.Windows.Forms.CheckBox()
        Me.txt106 = New System.Windows.Forms.TextBox()
        Me.chk14 = New System.Windows.Forms.CheckBox()
        Me.lkpInfo18 = New System.Windows.Forms.Label()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.txt6 = New System.Windows.Forms.TextBox()
        Me.lbl120 = New System.Windows.Forms.Label()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.lkp24 = New System.Windows.Forms.Button()
        Me.txt5 = New System.Windows.Forms.TextBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.chk8 = New System.Windows.Forms.CheckBox()
        Me.tbp17 = New System.Windows.Forms.TabPage()
        Me.grp33 = New System.Windows.Forms.GroupBox()
        Me.txt139 = New System.Windows.Forms.TextBox()
        Me.txt138 = New System.Windows.Forms.TextBox()
        Me.txt137 = New System.Windows.Forms.TextBox()
        Me.info24A = New System.Windows.Forms.Label()
        Me.info24C = New System.Windows.Forms.Label()
        Me.info24B = New System.Windows.Forms.Label()
        Me.info21B = New System.Windows.Forms.Label()
        Me.info21A = New System.Windows.Forms.Label()
        Me.info19 = New System.Windows.Forms.Label()
        Me.info18 = New System.Windows.Forms.Label()
        Me.info16C = New System.Windows.Forms.Label()
        Me.info16B = New System.Windows.Forms.Label()
        Me.info16A = New System.Windows.Forms.Label()
        Me.info15 = New System.Windows.Forms.Label()
        Me.lkp40 = New System.Windows.Forms.Button()
        Me.lkp39 = New System.Windows.Forms.Button()
        Me.lkp38 = New System.Windows.Forms.Button()
        Me.lkp37 = New System.Windows.Forms.Button()
        Me.lkp36 = New System.Windows.Forms.Button()
        Me.lkp35 = New System.Windows.Forms.Button()
        Me.lkp34 = New System.Windows.Forms.Button()
        Me.lkp33 = New System.Windows.Forms.Button()
        Me.lkp32 = New System.Windows.Forms.Button()
        Me.lkp31 = New System.Windows.Forms.Button()
        Me.lkp30 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txt136 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt135 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txt134 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txt133 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txt132 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt131 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txt130 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txt129 = New System.Windows.Forms.TextBox()
        Me.lbl206 = New System.Windows.Forms.Label()
        Me.txt126 = New System.Windows.Forms.TextBox()
        Me.grp32 = New System.Windows.Forms.GroupBox()
        Me.lbl204 = New System.Windows.Forms.Label()
        Me.txt124 = New System.Windows.Forms.TextBox()
        Me.opt35 = New System.Windows.Forms.RadioButton()
        Me.opt34 = New System.Windows.Forms.RadioButton()
        Me.grp31 = New System.Windows.Forms.GroupBox()
        Me.opt33 = New System.Windows.Forms.RadioButton()
        Me.opt32 = New System.Windows.Forms.RadioButton()
        Me.lbl205 = New System.Windows.Forms.Label()
        Me.txt125 = New System.Windows.Forms.TextBox()
        Me.lbl207 = New System.Windows.Forms.Label()
        Me.txt127 = New System.Windows.Forms.TextBox()
        Me.grp30 = New System.Windows.Forms.GroupBox()
        Me.opt31 = New System.Windows.Forms.RadioButton()
        Me.opt30 = New System.Windows.Forms.RadioButton()
        Me.grp29 = New System.Windows.Forms.GroupBox()
        Me.opt29 = New System.Windows.Forms.RadioButton()
        Me.opt28 = New System.Windows.Forms.RadioButton()
        Me.tbp3 = New System.Windows.Forms.TabPage()
        Me.pnl3 = New System.Windows.Forms.Panel()
        Me.tabc1 = New System.Windows.Forms.TabControl()
        Me.tbp4 = New System.Windows.Forms.TabPage()
        Me.grp8 = New System.Windows.Forms.GroupBox()
        Me.grp7 = New System.Windows.Forms.GroupBox()
        Me.txt25 = New System.Windows.Forms.TextBox()
        Me.txt24 = New System.Windows.Forms.TextBox()
        Me.txt23 = New System.Windows.Forms.TextBox()
        Me.lbl26 = New System.Windows.Forms.Label()
        Me.lbl25 = New System.Windows.Forms.Label()
        Me.lbl24 = New System.Windows.Forms.Label()
        Me.grp6 = New System.Windows.Forms.GroupBox()
        Me.txt22 = New System.Windows.Forms.TextBox()
        Me.txt21 = New System.Windows.Forms.TextBox()
        Me.txt20 = New System.Windows.Forms.TextBox()
        Me.lbl23 = New System.Windows.Forms.Label()
        Me.lbl22 = New System.Windows.Forms.Label()
        Me.lbl21 = New System.Windows.Forms.Label()
        Me.grp5 = New System.Windows.Forms.GroupBox()
        Me.txt19 = New System.Windows.Forms.TextBox()
        Me.txt17 = New System.Windows.Forms.TextBox()
        Me.txt16 = New System.Windows.Forms.TextBox()
        Me.lbl20 = New System.Windows.Forms.Label()
        Me.lbl19 = New System.Windows.Forms.Label()
        Me.lbl18 = New System.Windows.Forms.Label()
        Me.grp4 = New System.Windows.Forms.GroupBox()
        Me.txt15 = New System.Windows.Forms.TextBox()
        Me.txt14 = New System.Windows.Forms.TextBox()
        Me.txt13 = New System.Windows.Forms.TextBox()
        Me.lbl17 = New System.Windows.Forms.Label()
        Me.lbl16 = New System.Windows.Forms.Label()
        Me.lbl15 = New System.Windows.Forms.Label()
        Me.grp3 = New System.Windows.Forms.GroupBox()
        Me.txt12 = New System.Windows.Forms.TextBox()
        Me.txt11 = New System.Windows.Forms.TextBox()
        Me.txt10 = New System.Windows.Forms.TextBox()
        Me.lbl14 = New System.Windows.Forms.Label()
        Me.lbl13 = New System.Windows.Forms.Label()
        Me.lbl12 = New System.Windows.Forms.Label()
        Me.grp2 = New System.Windows.Forms.GroupBox()
        Me.txt9 = New System.Windows.Forms.TextBox()
        Me.txt8 = New System.Windows.Forms.TextBox()
        Me.txt7 = New System.Windows.Forms.TextBox()
        Me.lbl11 = New System.Windows.Forms.Label()
        Me.lbl10 = New System.Windows.Forms.Label()
        Me.lbl9 = New System.Windows.Forms.Label()
        Me.cbo0 = New System.Windows.Forms.ComboBox()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.lblNum3 = New System.Windows.Forms.Label()
        Me.tbp5 = New System.Windows.Forms.TabPage()
        Me.grp12 = New System.Windows.Forms.GroupBox()
        Me.lkp5 = New System.Windows.Forms.Label()
        Me.lkp4 = New System.Windows.Forms.Label()
        Me.lkp3 = New System.Windows.Forms.Label()
        Me.lkp2 = New System.Windows.Forms.Label()
        Me.cbo5 = New System.Windows.Forms.ComboBox()
        Me.cbo4 = New System.Windows.Forms.ComboBox()
        Me.cbo3 = New System.Windows.Forms.ComboBox()
        Me.cbo2 = New System.Windows.Forms.ComboBox()
        Me.lbl32 = New System.Windows.Forms.Label()
        Me.lbl31 = New System.Windows.Forms.Label()
        Me.lbl30 = New System.Windows.Forms.Label()
        Me.lbl29 = New System.Windows.Forms.Label()
        Me.grp9 = New System.Windows.Forms.GroupBox()
        Me.grp11 = New System.Windows.Forms.GroupBox()
        Me.NumUpDwn2 = New System.Windows.Forms.NumericUpDown()
        Me.NumUpDwn1 = New System.Windows.Forms.NumericUpDown()
        Me.lbl28 = New System.Windows.Forms.Label()
        Me.lbl27 = New System.Windows.Forms.Label()
        Me.grp10 = New System.Windows.Forms.GroupBox()
        Me.NumUpDwn0 = New System.Windows.Forms.NumericUpDown()
        Me.cbo1 = New System.Windows.Forms.ComboBox()
        Me.opt7 = New System.Windows.Forms.RadioButton()
        Me.opt6 = New System.Windows.Forms.RadioButton()
        Me.opt5 = New System.Windows.Forms.RadioButton()
        Me.opt8 = New System.Windows.Forms.RadioButton()
        Me.opt4 = New System.Windows.Forms.RadioButton()
        Me.lblNum4 = New System.Windows.Forms.Label()
        Me.tbp6 = New System.Windows.Forms.TabPage()
        Me.cmd7 = New System.Windows.Forms.Button()
        Me.cmd6 = New System.Windows.Forms.Button()
        Me.cmd5 = New System.Windows.Forms.Button()
        Me.cmd4 = New System.Windows.Forms.Button()
        Me.txt31 = New System.Windows.Forms.TextBox()
        Me.lbl45 = New System.Windows.Forms.Label()
        Me.grp15 = New System.Windows.Forms.GroupBox()
        Me.opt12 = New System.Windows.Forms.RadioButton()
        Me.opt11 = New System.Windows.Forms.RadioButton()
        Me.opt9 = New System.Windows.Forms.RadioButton()
        Me.opt10 = New System.Windows.Forms.RadioButton()
        Me.grp14 = New System.Windows.Forms.GroupBox()
        Me.lbl44 = New System.Windows.Forms.Label()
        Me.txt30 = New System.Windows.Forms.TextBox()
        Me.txt29 = New System.Windows.Forms.TextBox()
        Me.lbl43 = New System.Windows.Forms.Label()
        Me.grp13 = New System.Windows.Forms.GroupBox()
        Me.lbl41 = New System.Windows.Forms.Label()
        Me.lbl40 = New System.Windows.Forms.Label()
        Me.lbl39 = New System.Windows.Forms.Label()
        Me.txt28 = New System.Windows.Forms.TextBox()
        Me.lkp1 = New System.Windows.Forms.Button()
        Me.txt27 = New System.Windows.Forms.TextBox()
        Me.lbl42 = New System.Windows.Forms.Label()
        Me.lbl38 = New System.Windows.Forms.Label()
        Me.chk9 = New System.Windows.Forms.CheckBox()
        Me.txt26 = New System.Windows.Forms.TextBox()
        Me.lbl37 = New System.Windows.Forms.Label()
        Me.lblNum5 = New System.Windows.Forms.Label()
        Me.tbp14 = New System.Windows.Forms.TabPage()
        Me.pic0 = New System.Windows.Forms.GroupBox()
        Me.grp27 = New System.Windows.Forms.GroupBox()
        Me.lbl201 = New System.Windows.Forms.Label()
        Me.txt121 = New System.Windows.Forms.TextBox()
        Me.lbl200 = New System.Windows.Forms.Label()
        Me.txt120 = New System.Windows.Forms.TextBox()
        Me.lbl199 = New System.Windows.Forms.Label()
        Me.txt119 = New System.Windows.Forms.TextBox()
        Me.lbl198 = New System.Windows.Forms.Label()
        Me.txt118 = New System.Windows.Forms.TextBox()
        Me.grp28 = New System.Windows.Forms.GroupBox()
        Me.txt123 = New System.Windows.Forms.TextBox()
        Me.lbl203 = New System.Windows.Forms.Label()
        Me.lblCurr = New System.Windows.Forms.Label()
        Me.lblOption1 = New System.Windows.Forms.Label()
        Me.lblNr = New System.Windows.Forms.Label()
        Me.chkLoad1 = New System.Windows.Forms.CheckBox()
        Me.lblCompNr = New System.Windows.Forms.Label()
        Me.lbl64 = New System.Windows.Forms.Label()
        Me.lbl63 = New System.Windows.Forms.Label()
        Me.lbl62 = New System.Windows.Forms.Label()
        Me.lbl61 = New System.Windows.Forms.Label()
        Me.txt100 = New System.Windows.Forms.TextBox()
        Me.txt99 = New System.Windows.Forms.TextBox()
        Me.txt98 = New System.Windows.Forms.TextBox()
        Me.txt97 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt96 = New System.Windows.Forms.TextBox()
        Me.txt95 = New System.Windows.Forms.TextBox()
        Me.txt94 = New System.Windows.Forms.TextBox()
        Me.txt92 = New System.Windows.Forms.TextBox()
        Me.txt91 = New System.Windows.Forms.TextBox()
        Me.txt90 = New System.Windows.Forms.TextBox()
        Me.txt89 = New System.Windows.Forms.TextBox()
        Me.lbl69 = New System.Windows.Forms.Label()
        Me.lbl71 = New System.Windows.Forms.Label()
        Me.lbl70 = New System.Windows.Forms.Label()
        Me.lbl68 = New System.Windows.Forms.Label()
        Me.lbl67 = New System.Windows.Forms.Label()
        Me.txt88 = New System.Windows.Forms.TextBox()
        Me.txt113 = New System.Windows.Forms.TextBox()
        Me.txt112 = New System.Windows.Forms.TextBox()
        Me.lkp22 = New System.Windows.Forms.Button()
        Me.lkpInfo16 = New System.Windows.Forms.Label()
        Me.txt110 = New System.Windows.Forms.TextBox()
        Me.txt93 = New System.Windows.Forms.TextBox()
        Me.txt111 = New System.Windows.Forms.TextBox()
        Me.lbl59 = New System.Windows.Forms.Label()
        Me.lbl60 = New System.Windows.Forms.Label()
        Me.lbl65 = New System.Windows.Forms.Label()
        Me.lbl66 = New System.Windows.Forms.Label()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.Fbd0 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Fbd1 = New System.Windows.Forms.OpenFileDialog()
        Me.chk21 = New System.Windows.Forms.CheckBox()
        Me.tabc.SuspendLayout()
        Me.tbp0.SuspendLayout()
        Me.pnl0.SuspendLayout()
        Me.tabc2.SuspendLayout()
        Me.tbp7.SuspendLayout()
        Me.tbp8.SuspendLayout()
        Me.pan0.SuspendLayout()
        Me.grp18.SuspendLayout()
        Me.grp19.SuspendLayout()
        Me.grp17.SuspendLayout()
        Me.grp16.SuspendLayout()
        Me.tbp9.SuspendLayout()
        Me.tbp10.SuspendLayout()
        Me.tbp1.SuspendLayout()
        Me.pnl1.SuspendLayout()
        Me.tabc3.SuspendLayout()
        Me.tbp11.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.grp0.SuspendLayout()
        Me.tbp12.SuspendLayout()
        Me.tbp13.SuspendLayout()
        Me.tbp2.SuspendLayout()
        Me.pnl2.SuspendLayout()
        Me.tabc4.SuspendLayout()
        Me.tbp16.SuspendLayout()
        Me.grp.SuspendLayout()
        Me.tbp17.SuspendLayout()
        Me.grp33.SuspendLayout()
        Me.grp32.SuspendLayout()
        Me.grp31.SuspendLayout()
        Me.grp30.SuspendLayout()
        Me.grp29.SuspendLayout()
        Me.tbp3.SuspendLayout()
        Me.pnl3.SuspendLayout()
        Me.tabc1.SuspendLayout()
        Me.tbp4.SuspendLayout()
        Me.grp8.SuspendLayout()
        Me.grp7.SuspendLayout()
        Me.grp6.SuspendLayout()
        Me.grp5.SuspendLayout()
        Me.grp4.SuspendLayout()
        Me.grp3.SuspendLayout()
        Me.grp2.SuspendLayout()
        Me.tbp5.SuspendLayout()
        Me.grp12.SuspendLayout()
        Me.grp9.SuspendLayout()
        Me.grp11.SuspendLayout()
        CType(Me.NumUpDwn2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpDwn1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp10.SuspendLayout()
        CType(Me.NumUpDwn0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbp6.SuspendLayout()
        Me.grp15.SuspendLayout()
        Me.grp14.SuspendLayout()
        Me.grp13.SuspendLayout()
        Me.tbp14.SuspendLayout()
        Me.pic0.SuspendLayout()
        Me.grp27.SuspendLayout()
        Me.grp28.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabc
        '
        Me.tabc.Controls.Add(Me.tbp0)
        Me.tabc.Controls.Add(Me.tbp1)
        Me.tabc.Controls.Add(Me.tbp2)
        Me.tabc.Controls.Add(Me.tbp3)
        Me.tabc.Controls.Add(Me.tbp14)
        resources.ApplyResources(Me.tabc, "tabc")
        Me.tabc.Name = "tabc"
        Me.tabc.SelectedIndex = 0
        '
        'tbp0
        '
        Me.tbp0.Controls.Add(Me.pnl0)
        resources.ApplyResources(Me.tbp0, "tbp0")
        Me.tbp0.Name = "tbp0"
        Me.tbp0.UseVisualStyleBackColor = True
        '
        'pnl0
        '
        Me.pnl0.Controls.Add(Me.tabc2)
        resources.ApplyResources(Me.pnl0, "pnl0")
        Me.pnl0.Name = "pnl0"
        '
        'tabc2
        '
        Me.tabc2.Controls.Add(Me.tbp7)
        Me.tabc2.Controls.Add(Me.tbp8)
        Me.tabc2.Controls.Add(Me.tbp9)
        Me.tabc2.Controls.Add(Me.tbp10)
        resources.ApplyResources(Me.tabc2, "tabc2")
        Me.tabc2.Name = "tabc2"
        Me.tabc2.SelectedIndex = 0
        '
        'tbp7
        '
        Me.tbp7.Controls.Add(Me.chk3)
        Me.tbp7.Controls.Add(Me.lblNum0)
        Me.tbp7.Controls.Add(Me.chk2)
        Me.tbp7.Controls.Add(Me.chk1)
        Me.tbp7.Controls.Add(Me.chk0)
        Me.tbp7.Controls.Add(Me.txt0)
        Me.tbp7.Controls.Add(Me.lbl0)
        resources.ApplyResources(Me.tbp7, "tbp7")
        Me.tbp7.Name = "tbp7"
        Me.tbp7.UseVisualStyleBackColor = True
        '
        'chk3
        '
        resources.ApplyResources(Me.chk3, "chk3")
        Me.chk3.Name = "chk3"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'lblNum0
        '
        resources.ApplyResources(Me.lblNum0, "lblNum0")
        Me.lblNum0.ForeColor = System.Drawing.Color.Blue
        Me.lblNum0.Name = "lblNum0"
        '
        'chk2
        '
        resources.ApplyResources(Me.chk2, "chk2")
        Me.chk2.Name = "chk2"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'chk1
        '
        resources.ApplyResources(Me.chk1, "chk1")
        Me.chk1.Name = "chk1"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'chk0
        '
        resources.ApplyResources(Me.chk0, "chk0")
        Me.chk0.Name = "chk0"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'txt0
        '
        resources.ApplyResources(Me.txt0, "txt0")
        Me.txt0.Name = "txt0"
        Me.txt0.Tag = "11"
        '
        'lbl0
        '
        resources.ApplyResources(Me.lbl0, "lbl0")
        Me.lbl0.Name = "lbl0"
        '
        'tbp8
        '
        Me.tbp8.Controls.Add(Me.lblMod)
        Me.tbp8.Controls.Add(Me.lblOption)
        Me.tbp8.Controls.Add(Me.chkLoad)
        Me.tbp8.Controls.Add(Me.cmd8)
        Me.tbp8.Controls.Add(Me.pan0)
        Me.tbp8.Controls.Add(Me.grp19)
        Me.tbp8.Controls.Add(Me.grp17)
        Me.tbp8.Controls.Add(Me.chk11)
        Me.tbp8.Controls.Add(Me.grp16)
        Me.tbp8.Controls.Add(Me.txt32)
        Me.tbp8.Controls.Add(Me.lbl46)
        Me.tbp8.Controls.Add(Me.chk10)
        resources.ApplyResources(Me.tbp8, "tbp8")
        Me.tbp8.Name = "tbp8"
        Me.tbp8.UseVisualStyleBackColor = True
        '
        'lblMod
        '
        Me.lblMod.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblMod, "lblMod")
        Me.lblMod.Name = "lblMod"
        '
        'lblOption
        '
        Me.lblOption.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblOption, "lblOption")
        Me.lblOption.Name = "lblOption"
        '
        'chkLoad
        '
        resources.ApplyResources(Me.chkLoad, "chkLoad")
        Me.chkLoad.Name = "chkLoad"
        Me.chkLoad.UseVisualStyleBackColor = True
        '
        'cmd8
        '
        resources.ApplyResources(Me.cmd8, "cmd8")
        Me.cmd8.Name = "cmd8"
        Me.cmd8.UseVisualStyleBackColor = True
        '
        'pan0
        '
        Me.pan0.Controls.Add(Me.grp18)
        resources.ApplyResources(Me.pan0, "pan0")
        Me.pan0.Name = "pan0"
        '
        'grp18
        '
        Me.grp18.Controls.Add(Me.txt36)
        Me.grp18.Controls.Add(Me.lkpInfo3)
        Me.grp18.Controls.Add(Me.lkpInfo2)
        Me.grp18.Controls.Add(Me.txt33)
        Me.grp18.Controls.Add(Me.lkp6)
        Me.grp18.Controls.Add(Me.lkpInfo1)
        Me.grp18.Controls.Add(Me.lbl50)
        Me.grp18.Controls.Add(Me.lbl49)
        resources.ApplyResources(Me.grp18, "grp18")
        Me.grp18.Name = "grp18"
        Me.grp18.TabStop = False
        '
        'txt36
        '
        resources.ApplyResources(Me.txt36, "txt36")
        Me.txt36.Name = "txt36"
        '
        'lkpInfo3
        '
        Me.lkpInfo3.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo3, "lkpInfo3")
        Me.lkpInfo3.Name = "lkpInfo3"
        '
        'lkpInfo2
        '
        Me.lkpInfo2.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo2, "lkpInfo2")
        Me.lkpInfo2.Name = "lkpInfo2"
        '
        'txt33
        '
        resources.ApplyResources(Me.txt33, "txt33")
        Me.txt33.Name = "txt33"
        '
        'lkp6
        '
        resources.ApplyResources(Me.lkp6, "lkp6")
        Me.lkp6.Name = "lkp6"
        Me.lkp6.TabStop = False
        Me.lkp6.UseVisualStyleBackColor = True
        '
        'lkpInfo1
        '
        Me.lkpInfo1.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo1, "lkpInfo1")
        Me.lkpInfo1.Name = "lkpInfo1"
        '
        'lbl50
        '
        resources.ApplyResources(Me.lbl50, "lbl50")
        Me.lbl50.Name = "lbl50"
        '
        'lbl49
        '
        resources.ApplyResources(Me.lbl49, "lbl49")
        Me.lbl49.Name = "lbl49"
        '
        'grp19
        '
        Me.grp19.Controls.Add(Me.lkp9)
        Me.grp19.Controls.Add(Me.Label38)
        Me.grp19.Controls.Add(Me.txt39)
        Me.grp19.Controls.Add(Me.lbl53)
        Me.grp19.Controls.Add(Me.lkp8)
        Me.grp19.Controls.Add(Me.Label37)
        Me.grp19.Controls.Add(Me.txt38)
        Me.grp19.Controls.Add(Me.lbl52)
        Me.grp19.Controls.Add(Me.lkp7)
        Me.grp19.Controls.Add(Me.Label36)
        Me.grp19.Controls.Add(Me.txt37)
        Me.grp19.Controls.Add(Me.lbl51)
        resources.ApplyResources(Me.grp19, "grp19")
        Me.grp19.Name = "grp19"
        Me.grp19.TabStop = False
        '
        'lkp9
        '
        resources.ApplyResources(Me.lkp9, "lkp9")
        Me.lkp9.Name = "lkp9"
        Me.lkp9.TabStop = False
        Me.lkp9.UseVisualStyleBackColor = True
        '
        'Label38
        '
        Me.Label38.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.Label38, "Label38")
        Me.Label38.Name = "Label38"
        '
        'txt39
        '
        resources.ApplyResources(Me.txt39, "txt39")
        Me.txt39.Name = "txt39"
        '
        'lbl53
        '
        resources.ApplyResources(Me.lbl53, "lbl53")
        Me.lbl53.Name = "lbl53"
        '
        'lkp8
        '
        resources.ApplyResources(Me.lkp8, "lkp8")
        Me.lkp8.Name = "lkp8"
        Me.lkp8.TabStop = False
        Me.lkp8.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.Label37, "Label37")
        Me.Label37.Name = "Label37"
        '
        'txt38
        '
        resources.ApplyResources(Me.txt38, "txt38")
        Me.txt38.Name = "txt38"
        '
        'lbl52
        '
        resources.ApplyResources(Me.lbl52, "lbl52")
        Me.lbl52.Name = "lbl52"
        '
        'lkp7
        '
        resources.ApplyResources(Me.lkp7, "lkp7")
        Me.lkp7.Name = "lkp7"
        Me.lkp7.TabStop = False
        Me.lkp7.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.Label36, "Label36")
        Me.Label36.Name = "Label36"
        '
        'txt37
        '
        resources.ApplyResources(Me.txt37, "txt37")
        Me.txt37.Name = "txt37"
        '
        'lbl51
        '
        resources.ApplyResources(Me.lbl51, "lbl51")
        Me.lbl51.Name = "lbl51"
        '
        'grp17
        '
        Me.grp17.Controls.Add(Me.lbl48)
        Me.grp17.Controls.Add(Me.lbl47)
        Me.grp17.Controls.Add(Me.txt35)
        Me.grp17.Controls.Add(Me.txt34)
        resources.ApplyResources(Me.grp17, "grp17")
        Me.grp17.Name = "grp17"
        Me.grp17.TabStop = False
        '
        'lbl48
        '
        resources.ApplyResources(Me.lbl48, "lbl48")
        Me.lbl48.Name = "lbl48"
        '
        'lbl47
        '
        resources.ApplyResources(Me.lbl47, "lbl47")
        Me.lbl47.Name = "lbl47"
        '
        'txt35
        '
        resources.ApplyResources(Me.txt35, "txt35")
        Me.txt35.Name = "txt35"
        '
        'txt34
        '
        resources.ApplyResources(Me.txt34, "txt34")
        Me.txt34.Name = "txt34"
        '
        'chk11
        '
        resources.ApplyResources(Me.chk11, "chk11")
        Me.chk11.Name = "chk11"
        Me.chk11.UseVisualStyleBackColor = True
        '
        'grp16
        '
        Me.grp16.Controls.Add(Me.chk13)
        Me.grp16.Controls.Add(Me.chk12)
        resources.ApplyResources(Me.grp16, "grp16")
        Me.grp16.Name = "grp16"
        Me.grp16.TabStop = False
        '
        'chk13
        '
        resources.ApplyResources(Me.chk13, "chk13")
        Me.chk13.Name = "chk13"
        Me.chk13.UseVisualStyleBackColor = True
        '
        'chk12
        '
        resources.ApplyResources(Me.chk12, "chk12")
        Me.chk12.Name = "chk12"
        Me.chk12.UseVisualStyleBackColor = True
        '
        'txt32
        '
        resources.ApplyResources(Me.txt32, "txt32")
        Me.txt32.Name = "txt32"
        '
        'lbl46
        '
        resources.ApplyResources(Me.lbl46, "lbl46")
        Me.lbl46.Name = "lbl46"
        '
        'chk10
        '
        resources.ApplyResources(Me.chk10, "chk10")
        Me.chk10.Name = "chk10"
        Me.chk10.UseVisualStyleBackColor = True
        '
        'tbp9
        '
        Me.tbp9.Controls.Add(Me.txt43)
        Me.tbp9.Controls.Add(Me.lbl58)
        Me.tbp9.Controls.Add(Me.txt42)
        Me.tbp9.Controls.Add(Me.lbl57)
        Me.tbp9.Controls.Add(Me.txt41)
        Me.tbp9.Controls.Add(Me.lbl56)
        Me.tbp9.Controls.Add(Me.txt40)
        Me.tbp9.Controls.Add(Me.lbl55)
        Me.tbp9.Controls.Add(Me.lbl54)
        Me.tbp9.Controls.Add(Me.lblFormNum)
        resources.ApplyResources(Me.tbp9, "tbp9")
        Me.tbp9.Name = "tbp9"
        Me.tbp9.UseVisualStyleBackColor = True
        '
        'txt43
        '
        resources.ApplyResources(Me.txt43, "txt43")
        Me.txt43.Name = "txt43"
        '
        'lbl58
        '
        resources.ApplyResources(Me.lbl58, "lbl58")
        Me.lbl58.Name = "lbl58"
        '
        'txt42
        '
        resources.ApplyResources(Me.txt42, "txt42")
        Me.txt42.Name = "txt42"
        '
        'lbl57
        '
        resources.ApplyResources(Me.lbl57, "lbl57")
        Me.lbl57.Name = "lbl57"
        '
        'txt41
        '
        resources.ApplyResources(Me.txt41, "txt41")
        Me.txt41.Name = "txt41"
        '
        'lbl56
        '
        resources.ApplyResources(Me.lbl56, "lbl56")
        Me.lbl56.Name = "lbl56"
        '
        'txt40
        '
        resources.ApplyResources(Me.txt40, "txt40")
        Me.txt40.Name = "txt40"
        '
        'lbl55
        '
        resources.ApplyResources(Me.lbl55, "lbl55")
        Me.lbl55.Name = "lbl55"
        '
        'lbl54
        '
        resources.ApplyResources(Me.lbl54, "lbl54")
        Me.lbl54.Name = "lbl54"
        '
        'lblFormNum
        '
        resources.ApplyResources(Me.lblFormNum, "lblFormNum")
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Name = "lblFormNum"
        '
        'tbp10
        '
        Me.tbp10.Controls.Add(Me.lbl109)
        Me.tbp10.Controls.Add(Me.lbl105)
        Me.tbp10.Controls.Add(Me.lbl106)
        Me.tbp10.Controls.Add(Me.lbl107)
        Me.tbp10.Controls.Add(Me.lbl108)
        Me.tbp10.Controls.Add(Me.txt77)
        Me.tbp10.Controls.Add(Me.txt78)
        Me.tbp10.Controls.Add(Me.txt79)
        Me.tbp10.Controls.Add(Me.txt76)
        Me.tbp10.Controls.Add(Me.txt75)
        Me.tbp10.Controls.Add(Me.lbl100)
        Me.tbp10.Controls.Add(Me.lbl101)
        Me.tbp10.Controls.Add(Me.lbl102)
        Me.tbp10.Controls.Add(Me.lbl103)
        Me.tbp10.Controls.Add(Me.lbl104)
        Me.tbp10.Controls.Add(Me.txt74)
        Me.tbp10.Controls.Add(Me.txt73)
        Me.tbp10.Controls.Add(Me.txt72)
        Me.tbp10.Controls.Add(Me.txt71)
        Me.tbp10.Controls.Add(Me.txt70)
        Me.tbp10.Controls.Add(Me.txt80)
        Me.tbp10.Controls.Add(Me.cbo8)
        Me.tbp10.Controls.Add(Me.cbo7)
        Me.tbp10.Controls.Add(Me.lbl112)
        Me.tbp10.Controls.Add(Me.lbl111)
        Me.tbp10.Controls.Add(Me.lbl110)
        Me.tbp10.Controls.Add(Me.chk45)
        Me.tbp10.Controls.Add(Me.lkpInfo15)
        Me.tbp10.Controls.Add(Me.lkp21)
        Me.tbp10.Controls.Add(Me.lkpInfo14)
        Me.tbp10.Controls.Add(Me.lkp20)
        Me.tbp10.Controls.Add(Me.lkpInfo13)
        Me.tbp10.Controls.Add(Me.lkpInfo12)
        Me.tbp10.Controls.Add(Me.lkpInfo11)
        Me.tbp10.Controls.Add(Me.lkpInfo10)
        Me.tbp10.Controls.Add(Me.lkpInfo9)
        Me.tbp10.Controls.Add(Me.lkp19)
        Me.tbp10.Controls.Add(Me.lkp18)
        Me.tbp10.Controls.Add(Me.lkp17)
        Me.tbp10.Controls.Add(Me.lkp16)
        Me.tbp10.Controls.Add(Me.lkp15)
        Me.tbp10.Controls.Add(Me.lbl95)
        Me.tbp10.Controls.Add(Me.lbl96)
        Me.tbp10.Controls.Add(Me.lbl97)
        Me.tbp10.Controls.Add(Me.lbl98)
        Me.tbp10.Controls.Add(Me.lbl99)
        Me.tbp10.Controls.Add(Me.txt69)
        Me.tbp10.Controls.Add(Me.txt68)
        Me.tbp10.Controls.Add(Me.txt67)
        Me.tbp10.Controls.Add(Me.txt66)
        Me.tbp10.Controls.Add(Me.txt65)
        Me.tbp10.Controls.Add(Me.txt64)
        Me.tbp10.Controls.Add(Me.lbl94)
        Me.tbp10.Controls.Add(Me.txt63)
        Me.tbp10.Controls.Add(Me.lbl93)
        resources.ApplyResources(Me.tbp10, "tbp10")
        Me.tbp10.Name = "tbp10"
        Me.tbp10.UseVisualStyleBackColor = True
        '
        'lbl109
        '
        resources.ApplyResources(Me.lbl109, "lbl109")
        Me.lbl109.Name = "lbl109"
        '
        'lbl105
        '
        resources.ApplyResources(Me.lbl105, "lbl105")
        Me.lbl105.Name = "lbl105"
        '
        'lbl106
        '
        resources.ApplyResources(Me.lbl106, "lbl106")
        Me.lbl106.Name = "lbl106"
        '
        'lbl107
        '
        resources.ApplyResources(Me.lbl107, "lbl107")
        Me.lbl107.Name = "lbl107"
        '
        'lbl108
        '
        resources.ApplyResources(Me.lbl108, "lbl108")
        Me.lbl108.Name = "lbl108"
        '
        'txt77
        '
        resources.ApplyResources(Me.txt77, "txt77")
        Me.txt77.Name = "txt77"
        '
        'txt78
        '
        resources.ApplyResources(Me.txt78, "txt78")
        Me.txt78.Name = "txt78"
        '
        'txt79
        '
        resources.ApplyResources(Me.txt79, "txt79")
        Me.txt79.Name = "txt79"
        '
        'txt76
        '
        resources.ApplyResources(Me.txt76, "txt76")
        Me.txt76.Name = "txt76"
        '
        'txt75
        '
        resources.ApplyResources(Me.txt75, "txt75")
        Me.txt75.Name = "txt75"
        '
        'lbl100
        '
        resources.ApplyResources(Me.lbl100, "lbl100")
        Me.lbl100.Name = "lbl100"
        '
        'lbl101
        '
        resources.ApplyResources(Me.lbl101, "lbl101")
        Me.lbl101.Name = "lbl101"
        '
        'lbl102
        '
        resources.ApplyResources(Me.lbl102, "lbl102")
        Me.lbl102.Name = "lbl102"
        '
        'lbl103
        '
        resources.ApplyResources(Me.lbl103, "lbl103")
        Me.lbl103.Name = "lbl103"
        '
        'lbl104
        '
        resources.ApplyResources(Me.lbl104, "lbl104")
        Me.lbl104.Name = "lbl104"
        '
        'txt74
        '
        resources.ApplyResources(Me.txt74, "txt74")
        Me.txt74.Name = "txt74"
        '
        'txt73
        '
        resources.ApplyResources(Me.txt73, "txt73")
        Me.txt73.Name = "txt73"
        '
        'txt72
        '
        resources.ApplyResources(Me.txt72, "txt72")
        Me.txt72.Name = "txt72"
        '
        'txt71
        '
        resources.ApplyResources(Me.txt71, "txt71")
        Me.txt71.Name = "txt71"
        '
        'txt70
        '
        resources.ApplyResources(Me.txt70, "txt70")
        Me.txt70.Name = "txt70"
        '
        'txt80
        '
        resources.ApplyResources(Me.txt80, "txt80")
        Me.txt80.Name = "txt80"
        '
        'cbo8
        '
        Me.cbo8.FormattingEnabled = True
        resources.ApplyResources(Me.cbo8, "cbo8")
        Me.cbo8.Name = "cbo8"
        '
        'cbo7
        '
        Me.cbo7.FormattingEnabled = True
        resources.ApplyResources(Me.cbo7, "cbo7")
        Me.cbo7.Name = "cbo7"
        '
        'lbl112
        '
        resources.ApplyResources(Me.lbl112, "lbl112")
        Me.lbl112.Name = "lbl112"
        '
        'lbl111
        '
        resources.ApplyResources(Me.lbl111, "lbl111")
        Me.lbl111.Name = "lbl111"
        '
        'lbl110
        '
        resources.ApplyResources(Me.lbl110, "lbl110")
        Me.lbl110.Name = "lbl110"
        '
        'chk45
        '
        resources.ApplyResources(Me.chk45, "chk45")
        Me.chk45.Name = "chk45"
        Me.chk45.UseVisualStyleBackColor = True
        '
        'lkpInfo15
        '
        Me.lkpInfo15.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo15, "lkpInfo15")
        Me.lkpInfo15.Name = "lkpInfo15"
        '
        'lkp21
        '
        resources.ApplyResources(Me.lkp21, "lkp21")
        Me.lkp21.Name = "lkp21"
        Me.lkp21.TabStop = False
        Me.lkp21.UseVisualStyleBackColor = True
        '
        'lkpInfo14
        '
        Me.lkpInfo14.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo14, "lkpInfo14")
        Me.lkpInfo14.Name = "lkpInfo14"
        '
        'lkp20
        '
        resources.ApplyResources(Me.lkp20, "lkp20")
        Me.lkp20.Name = "lkp20"
        Me.lkp20.TabStop = False
        Me.lkp20.UseVisualStyleBackColor = True
        '
        'lkpInfo13
        '
        Me.lkpInfo13.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo13, "lkpInfo13")
        Me.lkpInfo13.Name = "lkpInfo13"
        '
        'lkpInfo12
        '
        Me.lkpInfo12.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo12, "lkpInfo12")
        Me.lkpInfo12.Name = "lkpInfo12"
        '
        'lkpInfo11
        '
        Me.lkpInfo11.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo11, "lkpInfo11")
        Me.lkpInfo11.Name = "lkpInfo11"
        '
        'lkpInfo10
        '
        Me.lkpInfo10.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo10, "lkpInfo10")
        Me.lkpInfo10.Name = "lkpInfo10"
        '
        'lkpInfo9
        '
        Me.lkpInfo9.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo9, "lkpInfo9")
        Me.lkpInfo9.Name = "lkpInfo9"
        '
        'lkp19
        '
        resources.ApplyResources(Me.lkp19, "lkp19")
        Me.lkp19.Name = "lkp19"
        Me.lkp19.TabStop = False
        Me.lkp19.UseVisualStyleBackColor = True
        '
        'lkp18
        '
        resources.ApplyResources(Me.lkp18, "lkp18")
        Me.lkp18.Name = "lkp18"
        Me.lkp18.TabStop = False
        Me.lkp18.UseVisualStyleBackColor = True
        '
        'lkp17
        '
        resources.ApplyResources(Me.lkp17, "lkp17")
        Me.lkp17.Name = "lkp17"
        Me.lkp17.TabStop = False
        Me.lkp17.UseVisualStyleBackColor = True
        '
        'lkp16
        '
        resources.ApplyResources(Me.lkp16, "lkp16")
        Me.lkp16.Name = "lkp16"
        Me.lkp16.TabStop = False
        Me.lkp16.UseVisualStyleBackColor = True
        '
        'lkp15
        '
        resources.ApplyResources(Me.lkp15, "lkp15")
        Me.lkp15.Name = "lkp15"
        Me.lkp15.TabStop = False
        Me.lkp15.UseVisualStyleBackColor = True
        '
        'lbl95
        '
        resources.ApplyResources(Me.lbl95, "lbl95")
        Me.lbl95.Name = "lbl95"
        '
        'lbl96
        '
        resources.ApplyResources(Me.lbl96, "lbl96")
        Me.lbl96.Name = "lbl96"
        '
        'lbl97
        '
        resources.ApplyResources(Me.lbl97, "lbl97")
        Me.lbl97.Name = "lbl97"
        '
        'lbl98
        '
        resources.ApplyResources(Me.lbl98, "lbl98")
        Me.lbl98.Name = "lbl98"
        '
        'lbl99
        '
        resources.ApplyResources(Me.lbl99, "lbl99")
        Me.lbl99.Name = "lbl99"
        '
        'txt69
        '
        resources.ApplyResources(Me.txt69, "txt69")
        Me.txt69.Name = "txt69"
        '
        'txt68
        '
        resources.ApplyResources(Me.txt68, "txt68")
        Me.txt68.Name = "txt68"
        '
        'txt67
        '
        resources.ApplyResources(Me.txt67, "txt67")
        Me.txt67.Name = "txt67"
        '
        'txt66
        '
        resources.ApplyResources(Me.txt66, "txt66")
        Me.txt66.Name = "txt66"
        '
        'txt65
        '
        resources.ApplyResources(Me.txt65, "txt65")
        Me.txt65.Name = "txt65"
        '
        'txt64
        '
        resources.ApplyResources(Me.txt64, "txt64")
        Me.txt64.Name = "txt64"
        '
        'lbl94
        '
        resources.ApplyResources(Me.lbl94, "lbl94")
        Me.lbl94.Name = "lbl94"
        '
        'txt63
        '
        resources.ApplyResources(Me.txt63, "txt63")
        Me.txt63.Name = "txt63"
        '
        'lbl93
        '
        resources.ApplyResources(Me.lbl93, "lbl93")
        Me.lbl93.Name = "lbl93"
        '
        'tbp1
        '
        Me.tbp1.Controls.Add(Me.pnl1)
        resources.ApplyResources(Me.tbp1, "tbp1")
        Me.tbp1.Name = "tbp1"
        Me.tbp1.UseVisualStyleBackColor = True
        '
        'pnl1
        '
        Me.pnl1.Controls.Add(Me.tabc3)
        resources.ApplyResources(Me.pnl1, "pnl1")
        Me.pnl1.Name = "pnl1"
        '
        'tabc3
        '
        Me.tabc3.Controls.Add(Me.tbp11)
        Me.tabc3.Controls.Add(Me.tbp12)
        Me.tabc3.Controls.Add(Me.tbp13)
        resources.ApplyResources(Me.tabc3, "tabc3")
        Me.tabc3.Name = "tabc3"
        Me.tabc3.SelectedIndex = 0
        '
        'tbp11
        '
        Me.tbp11.Controls.Add(Me.lblNum1)
        Me.tbp11.Controls.Add(Me.grp1)
        Me.tbp11.Controls.Add(Me.chk7)
        Me.tbp11.Controls.Add(Me.grp0)
        Me.tbp11.Controls.Add(Me.chk5)
        Me.tbp11.Controls.Add(Me.chk6)
        Me.tbp11.Controls.Add(Me.chk4)
        Me.tbp11.Controls.Add(Me.txt3)
        Me.tbp11.Controls.Add(Me.lbl3)
        resources.ApplyResources(Me.tbp11, "tbp11")
        Me.tbp11.Name = "tbp11"
        Me.tbp11.UseVisualStyleBackColor = True
        '
        'lblNum1
        '
        resources.ApplyResources(Me.lblNum1, "lblNum1")
        Me.lblNum1.ForeColor = System.Drawing.Color.Blue
        Me.lblNum1.Name = "lblNum1"
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.lblCurrency)
        Me.grp1.Controls.Add(Me.lkpInfo0)
        Me.grp1.Controls.Add(Me.lkp0)
        Me.grp1.Controls.Add(Me.lkpa1)
        Me.grp1.Controls.Add(Me.txt4)
        Me.grp1.Controls.Add(Me.lbl4)
        resources.ApplyResources(Me.grp1, "grp1")
        Me.grp1.Name = "grp1"
        Me.grp1.TabStop = False
        '
        'lblCurrency
        '
        resources.ApplyResources(Me.lblCurrency, "lblCurrency")
        Me.lblCurrency.Name = "lblCurrency"
        '
        'lkpInfo0
        '
        resources.ApplyResources(Me.lkpInfo0, "lkpInfo0")
        Me.lkpInfo0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lkpInfo0.Name = "lkpInfo0"
        '
        'lkp0
        '
        resources.ApplyResources(Me.lkp0, "lkp0")
        Me.lkp0.Name = "lkp0"
        Me.lkp0.TabStop = False
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'lkpa1
        '
        resources.ApplyResources(Me.lkpa1, "lkpa1")
        Me.lkpa1.Name = "lkpa1"
        Me.lkpa1.TabStop = False
        Me.lkpa1.UseVisualStyleBackColor = True
        '
        'txt4
        '
        resources.ApplyResources(Me.txt4, "txt4")
        Me.txt4.Name = "txt4"
        Me.txt4.Tag = "11"
        '
        'lbl4
        '
        resources.ApplyResources(Me.lbl4, "lbl4")
        Me.lbl4.Name = "lbl4"
        '
        'chk7
        '
        resources.ApplyResources(Me.chk7, "chk7")
        Me.chk7.Name = "chk7"
        Me.chk7.UseVisualStyleBackColor = True
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.opt3)
        Me.grp0.Controls.Add(Me.opt2)
        Me.grp0.Controls.Add(Me.opt1)
        Me.grp0.Controls.Add(Me.opt0)
        resources.ApplyResources(Me.grp0, "grp0")
        Me.grp0.Name = "grp0"
        Me.grp0.TabStop = False
        '
        'opt3
        '
        resources.ApplyResources(Me.opt3, "opt3")
        Me.opt3.Name = "opt3"
        Me.opt3.TabStop = True
        Me.opt3.UseVisualStyleBackColor = True
        '
        'opt2
        '
        resources.ApplyResources(Me.opt2, "opt2")
        Me.opt2.Name = "opt2"
        Me.opt2.TabStop = True
        Me.opt2.UseVisualStyleBackColor = True
        '
        'opt1
        '
        resources.ApplyResources(Me.opt1, "opt1")
        Me.opt1.Name = "opt1"
        Me.opt1.TabStop = True
        Me.opt1.UseVisualStyleBackColor = True
        '
        'opt0
        '
        resources.ApplyResources(Me.opt0, "opt0")
        Me.opt0.Name = "opt0"
        Me.opt0.TabStop = True
        Me.opt0.UseVisualStyleBackColor = True
        '
        'chk5
        '
        resources.ApplyResources(Me.chk5, "chk5")
        Me.chk5.Name = "chk5"
        Me.chk5.UseVisualStyleBackColor = True
        '
        'chk6
        '
        resources.ApplyResources(Me.chk6, "chk6")
        Me.chk6.Name = "chk6"
        Me.chk6.UseVisualStyleBackColor = True
        '
        'chk4
        '
        resources.ApplyResources(Me.chk4, "chk4")
        Me.chk4.Name = "chk4"
        Me.chk4.UseVisualStyleBackColor = True
        '
        'txt3
        '
        resources.ApplyResources(Me.txt3, "txt3")
        Me.txt3.Name = "txt3"
        Me.txt3.Tag = "11"
        '
        'lbl3
        '
        resources.ApplyResources(Me.lbl3, "lbl3")
        Me.lbl3.Name = "lbl3"
        '
        'tbp12
        '
        Me.tbp12.Controls.Add(Me.txt47)
        Me.tbp12.Controls.Add(Me.lbl92)
        Me.tbp12.Controls.Add(Me.lbl91)
        Me.tbp12.Controls.Add(Me.txt61)
        Me.tbp12.Controls.Add(Me.txt62)
        Me.tbp12.Controls.Add(Me.lbl88)
        Me.tbp12.Controls.Add(Me.lbl89)
        Me.tbp12.Controls.Add(Me.lbl90)
        Me.tbp12.Controls.Add(Me.txt60)
        Me.tbp12.Controls.Add(Me.txt59)
        Me.tbp12.Controls.Add(Me.txt58)
        Me.tbp12.Controls.Add(Me.lbl83)
        Me.tbp12.Controls.Add(Me.lbl84)
        Me.tbp12.Controls.Add(Me.lbl85)
        Me.tbp12.Controls.Add(Me.lbl86)
        Me.tbp12.Controls.Add(Me.lbl87)
        Me.tbp12.Controls.Add(Me.txt57)
        Me.tbp12.Controls.Add(Me.txt56)
        Me.tbp12.Controls.Add(Me.txt55)
        Me.tbp12.Controls.Add(Me.txt54)
        Me.tbp12.Controls.Add(Me.txt53)
        Me.tbp12.Controls.Add(Me.chk44)
        Me.tbp12.Controls.Add(Me.lbl81)
        Me.tbp12.Controls.Add(Me.lbl82)
        Me.tbp12.Controls.Add(Me.txt52)
        Me.tbp12.Controls.Add(Me.txt51)
        Me.tbp12.Controls.Add(Me.lkpInfo8)
        Me.tbp12.Controls.Add(Me.lkpInfo7)
        Me.tbp12.Controls.Add(Me.lkpInfo6)
        Me.tbp12.Controls.Add(Me.lkp14)
        Me.tbp12.Controls.Add(Me.lkp13)
        Me.tbp12.Controls.Add(Me.lkp12)
        Me.tbp12.Controls.Add(Me.lbl78)
        Me.tbp12.Controls.Add(Me.lbl79)
        Me.tbp12.Controls.Add(Me.lbl80)
        Me.tbp12.Controls.Add(Me.txt50)
        Me.tbp12.Controls.Add(Me.txt49)
        Me.tbp12.Controls.Add(Me.txt48)
        Me.tbp12.Controls.Add(Me.lkpInfo5)
        Me.tbp12.Controls.Add(Me.lkpInfo4)
        Me.tbp12.Controls.Add(Me.lkp11)
        Me.tbp12.Controls.Add(Me.lkp10)
        Me.tbp12.Controls.Add(Me.lbl77)
        Me.tbp12.Controls.Add(Me.txt46)
        Me.tbp12.Controls.Add(Me.lbl76)
        resources.ApplyResources(Me.tbp12, "tbp12")
        Me.tbp12.Name = "tbp12"
        Me.tbp12.UseVisualStyleBackColor = True
        '
        'txt47
        '
        resources.ApplyResources(Me.txt47, "txt47")
        Me.txt47.Name = "txt47"
        '
        'lbl92
        '
        resources.ApplyResources(Me.lbl92, "lbl92")
        Me.lbl92.Name = "lbl92"
        '
        'lbl91
        '
        resources.ApplyResources(Me.lbl91, "lbl91")
        Me.lbl91.Name = "lbl91"
        '
        'txt61
        '
        resources.ApplyResources(Me.txt61, "txt61")
        Me.txt61.Name = "txt61"
        '
        'txt62
        '
        resources.ApplyResources(Me.txt62, "txt62")
        Me.txt62.Name = "txt62"
        '
        'lbl88
        '
        resources.ApplyResources(Me.lbl88, "lbl88")
        Me.lbl88.Name = "lbl88"
        '
        'lbl89
        '
        resources.ApplyResources(Me.lbl89, "lbl89")
        Me.lbl89.Name = "lbl89"
        '
        'lbl90
        '
        resources.ApplyResources(Me.lbl90, "lbl90")
        Me.lbl90.Name = "lbl90"
        '
        'txt60
        '
        resources.ApplyResources(Me.txt60, "txt60")
        Me.txt60.Name = "txt60"
        '
        'txt59
        '
        resources.ApplyResources(Me.txt59, "txt59")
        Me.txt59.Name = "txt59"
        '
        'txt58
        '
        resources.ApplyResources(Me.txt58, "txt58")
        Me.txt58.Name = "txt58"
        '
        'lbl83
        '
        resources.ApplyResources(Me.lbl83, "lbl83")
        Me.lbl83.Name = "lbl83"
        '
        'lbl84
        '
        resources.ApplyResources(Me.lbl84, "lbl84")
        Me.lbl84.Name = "lbl84"
        '
        'lbl85
        '
        resources.ApplyResources(Me.lbl85, "lbl85")
        Me.lbl85.Name = "lbl85"
        '
        'lbl86
        '
        resources.ApplyResources(Me.lbl86, "lbl86")
        Me.lbl86.Name = "lbl86"
        '
        'lbl87
        '
        resources.ApplyResources(Me.lbl87, "lbl87")
        Me.lbl87.Name = "lbl87"
        '
        'txt57
        '
        resources.ApplyResources(Me.txt57, "txt57")
        Me.txt57.Name = "txt57"
        '
        'txt56
        '
        resources.ApplyResources(Me.txt56, "txt56")
        Me.txt56.Name = "txt56"
        '
        'txt55
        '
        resources.ApplyResources(Me.txt55, "txt55")
        Me.txt55.Name = "txt55"
        '
        'txt54
        '
        resources.ApplyResources(Me.txt54, "txt54")
        Me.txt54.Name = "txt54"
        '
        'txt53
        '
        resources.ApplyResources(Me.txt53, "txt53")
        Me.txt53.Name = "txt53"
        '
        'chk44
        '
        resources.ApplyResources(Me.chk44, "chk44")
        Me.chk44.Name = "chk44"
        Me.chk44.UseVisualStyleBackColor = True
        '
        'lbl81
        '
        resources.ApplyResources(Me.lbl81, "lbl81")
        Me.lbl81.Name = "lbl81"
        '
        'lbl82
        '
        resources.ApplyResources(Me.lbl82, "lbl82")
        Me.lbl82.Name = "lbl82"
        '
        'txt52
        '
        resources.ApplyResources(Me.txt52, "txt52")
        Me.txt52.Name = "txt52"
        '
        'txt51
        '
        resources.ApplyResources(Me.txt51, "txt51")
        Me.txt51.Name = "txt51"
        '
        'lkpInfo8
        '
        Me.lkpInfo8.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo8, "lkpInfo8")
        Me.lkpInfo8.Name = "lkpInfo8"
        '
        'lkpInfo7
        '
        Me.lkpInfo7.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo7, "lkpInfo7")
        Me.lkpInfo7.Name = "lkpInfo7"
        '
        'lkpInfo6
        '
        Me.lkpInfo6.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo6, "lkpInfo6")
        Me.lkpInfo6.Name = "lkpInfo6"
        '
        'lkp14
        '
        resources.ApplyResources(Me.lkp14, "lkp14")
        Me.lkp14.Name = "lkp14"
        Me.lkp14.TabStop = False
        Me.lkp14.UseVisualStyleBackColor = True
        '
        'lkp13
        '
        resources.ApplyResources(Me.lkp13, "lkp13")
        Me.lkp13.Name = "lkp13"
        Me.lkp13.TabStop = False
        Me.lkp13.UseVisualStyleBackColor = True
        '
        'lkp12
        '
        resources.ApplyResources(Me.lkp12, "lkp12")
        Me.lkp12.Name = "lkp12"
        Me.lkp12.TabStop = False
        Me.lkp12.UseVisualStyleBackColor = True
        '
        'lbl78
        '
        resources.ApplyResources(Me.lbl78, "lbl78")
        Me.lbl78.Name = "lbl78"
        '
        'lbl79
        '
        resources.ApplyResources(Me.lbl79, "lbl79")
        Me.lbl79.Name = "lbl79"
        '
        'lbl80
        '
        resources.ApplyResources(Me.lbl80, "lbl80")
        Me.lbl80.Name = "lbl80"
        '
        'txt50
        '
        resources.ApplyResources(Me.txt50, "txt50")
        Me.txt50.Name = "txt50"
        '
        'txt49
        '
        resources.ApplyResources(Me.txt49, "txt49")
        Me.txt49.Name = "txt49"
        '
        'txt48
        '
        resources.ApplyResources(Me.txt48, "txt48")
        Me.txt48.Name = "txt48"
        '
        'lkpInfo5
        '
        Me.lkpInfo5.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo5, "lkpInfo5")
        Me.lkpInfo5.Name = "lkpInfo5"
        '
        'lkpInfo4
        '
        Me.lkpInfo4.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo4, "lkpInfo4")
        Me.lkpInfo4.Name = "lkpInfo4"
        '
        'lkp11
        '
        resources.ApplyResources(Me.lkp11, "lkp11")
        Me.lkp11.Name = "lkp11"
        Me.lkp11.TabStop = False
        Me.lkp11.UseVisualStyleBackColor = True
        '
        'lkp10
        '
        resources.ApplyResources(Me.lkp10, "lkp10")
        Me.lkp10.Name = "lkp10"
        Me.lkp10.TabStop = False
        Me.lkp10.UseVisualStyleBackColor = True
        '
        'lbl77
        '
        resources.ApplyResources(Me.lbl77, "lbl77")
        Me.lbl77.Name = "lbl77"
        '
        'txt46
        '
        resources.ApplyResources(Me.txt46, "txt46")
        Me.txt46.Name = "txt46"
        '
        'lbl76
        '
        resources.ApplyResources(Me.lbl76, "lbl76")
        Me.lbl76.Name = "lbl76"
        '
        'tbp13
        '
        Me.tbp13.Controls.Add(Me.txt82)
        Me.tbp13.Controls.Add(Me.lbl117)
        Me.tbp13.Controls.Add(Me.txt81)
        Me.tbp13.Controls.Add(Me.lbl116)
        Me.tbp13.Controls.Add(Me.txt84)
        Me.tbp13.Controls.Add(Me.lbl115)
        Me.tbp13.Controls.Add(Me.txt83)
        Me.tbp13.Controls.Add(Me.lbl114)
        Me.tbp13.Controls.Add(Me.lbl113)
        resources.ApplyResources(Me.tbp13, "tbp13")
        Me.tbp13.Name = "tbp13"
        Me.tbp13.UseVisualStyleBackColor = True
        '
        'txt82
        '
        resources.ApplyResources(Me.txt82, "txt82")
        Me.txt82.Name = "txt82"
        '
        'lbl117
        '
        resources.ApplyResources(Me.lbl117, "lbl117")
        Me.lbl117.Name = "lbl117"
        '
        'txt81
        '
        resources.ApplyResources(Me.txt81, "txt81")
        Me.txt81.Name = "txt81"
        '
        'lbl116
        '
        resources.ApplyResources(Me.lbl116, "lbl116")
        Me.lbl116.Name = "lbl116"
        '
        'txt84
        '
        resources.ApplyResources(Me.txt84, "txt84")
        Me.txt84.Name = "txt84"
        '
        'lbl115
        '
        resources.ApplyResources(Me.lbl115, "lbl115")
        Me.lbl115.Name = "lbl115"
        '
        'txt83
        '
        resources.ApplyResources(Me.txt83, "txt83")
        Me.txt83.Name = "txt83"
        '
        'lbl114
        '
        resources.ApplyResources(Me.lbl114, "lbl114")
        Me.lbl114.Name = "lbl114"
        '
        'lbl113
        '
        resources.ApplyResources(Me.lbl113, "lbl113")
        Me.lbl113.Name = "lbl113"
        '
        'tbp2
        '
        Me.tbp2.Controls.Add(Me.pnl2)
        resources.ApplyResources(Me.tbp2, "tbp2")
        Me.tbp2.Name = "tbp2"
        Me.tbp2.UseVisualStyleBackColor = True
        '
        'pnl2
        '
        Me.pnl2.Controls.Add(Me.tabc4)
        resources.ApplyResources(Me.pnl2, "pnl2")
        Me.pnl2.Name = "pnl2"
        '
        'tabc4
        '
        Me.tabc4.Controls.Add(Me.tbp16)
        Me.tabc4.Controls.Add(Me.tbp17)
        resources.ApplyResources(Me.tabc4, "tabc4")
        Me.tabc4.Name = "tabc4"
        Me.tabc4.SelectedIndex = 0
        '
        'tbp16
        '
        Me.tbp16.Controls.Add(Me.chk21)
        Me.tbp16.Controls.Add(Me.grp)
        Me.tbp16.Controls.Add(Me.lblNum2)
        Me.tbp16.Controls.Add(Me.chk57)
        Me.tbp16.Controls.Add(Me.chk54)
        Me.tbp16.Controls.Add(Me.chk53)
        Me.tbp16.Controls.Add(Me.txt106)
        Me.tbp16.Controls.Add(Me.chk14)
        Me.tbp16.Controls.Add(Me.lkpInfo18)
        Me.tbp16.Controls.Add(Me.lbl7)
        Me.tbp16.Controls.Add(Me.txt6)
        Me.tbp16.Controls.Add(Me.lbl120)
        Me.tbp16.Controls.Add(Me.lbl6)
        Me.tbp16.Controls.Add(Me.lkp24)
        Me.tbp16.Controls.Add(Me.txt5)
        Me.tbp16.Controls.Add(Me.lbl5)
        Me.tbp16.Controls.Add(Me.chk8)
        resources.ApplyResources(Me.tbp16, "tbp16")
        Me.tbp16.Name = "tbp16"
        Me.tbp16.UseVisualStyleBackColor = True
        '
        'grp
        '
        Me.grp.Controls.Add(Me.txt87)
        Me.grp.Controls.Add(Me.lbl118)
        Me.grp.Controls.Add(Me.txt86)
        Me.grp.Controls.Add(Me.txt85)
        Me.grp.Controls.Add(Me.cmd9)
        Me.grp.Controls.Add(Me.lbl119)
        resources.ApplyResources(Me.grp, "grp")
        Me.grp.Name = "grp"
        Me.grp.TabStop = False
        '
        'txt87
        '
        Me.txt87.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        resources.ApplyResources(Me.txt87, "txt87")
        Me.txt87.Name = "txt87"
        Me.txt87.ReadOnly = True
        '
        'lbl118
        '
        resources.ApplyResources(Me.lbl118, "lbl118")
        Me.lbl118.Name = "lbl118"
        '
        'txt86
        '
        resources.ApplyResources(Me.txt86, "txt86")
        Me.txt86.Name = "txt86"
        '
        'txt85
        '
        resources.ApplyResources(Me.txt85, "txt85")
        Me.txt85.Name = "txt85"
        '
        'cmd9
        '
        resources.ApplyResources(Me.cmd9, "cmd9")
        Me.cmd9.Name = "cmd9"
        Me.cmd9.UseVisualStyleBackColor = True
        '
        'lbl119
        '
        resources.ApplyResources(Me.lbl119, "lbl119")
        Me.lbl119.Name = "lbl119"
        '
        'lblNum2
        '
        resources.ApplyResources(Me.lblNum2, "lblNum2")
        Me.lblNum2.ForeColor = System.Drawing.Color.Blue
        Me.lblNum2.Name = "lblNum2"
        '
        'chk57
        '
        resources.ApplyResources(Me.chk57, "chk57")
        Me.chk57.Name = "chk57"
        Me.chk57.UseVisualStyleBackColor = True
        '
        'chk54
        '
        resources.ApplyResources(Me.chk54, "chk54")
        Me.chk54.Name = "chk54"
        Me.chk54.UseVisualStyleBackColor = True
        '
        'chk53
        '
        resources.ApplyResources(Me.chk53, "chk53")
        Me.chk53.Name = "chk53"
        Me.chk53.UseVisualStyleBackColor = True
        '
        'txt106
        '
        resources.ApplyResources(Me.txt106, "txt106")
        Me.txt106.Name = "txt106"
        Me.txt106.Tag = "11"
        '
        'chk14
        '
        resources.ApplyResources(Me.chk14, "chk14")
        Me.chk14.Checked = True
        Me.chk14.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk14.Name = "chk14"
        Me.chk14.UseVisualStyleBackColor = True
        '
        'lkpInfo18
        '
        resources.ApplyResources(Me.lkpInfo18, "lkpInfo18")
        Me.lkpInfo18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lkpInfo18.Name = "lkpInfo18"
        '
        'lbl7
        '
        resources.ApplyResources(Me.lbl7, "lbl7")
        Me.lbl7.Name = "lbl7"
        '
        'txt6
        '
        resources.ApplyResources(Me.txt6, "txt6")
        Me.txt6.Name = "txt6"
        Me.txt6.Tag = "11"
        '
        'lbl120
        '
        resources.ApplyResources(Me.lbl120, "lbl120")
        Me.lbl120.Name = "lbl120"
        '
        'lbl6
        '
        resources.ApplyResources(Me.lbl6, "lbl6")
        Me.lbl6.Name = "lbl6"
        '
        'lkp24
        '
        resources.ApplyResources(Me.lkp24, "lkp24")
        Me.lkp24.Name = "lkp24"
        Me.lkp24.UseVisualStyleBackColor = True
        '
        'txt5
        '
        resources.ApplyResources(Me.txt5, "txt5")
        Me.txt5.Name = "txt5"
        Me.txt5.Tag = "11"
        '
        'lbl5
        '
        resources.ApplyResources(Me.lbl5, "lbl5")
        Me.lbl5.Name = "lbl5"
        '
        'chk8
        '
        resources.ApplyResources(Me.chk8, "chk8")
        Me.chk8.Checked = True
        Me.chk8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk8.Name = "chk8"
        Me.chk8.UseVisualStyleBackColor = True
        '
        'tbp17
        '
        Me.tbp17.Controls.Add(Me.grp33)
        Me.tbp17.Controls.Add(Me.lbl206)
        Me.tbp17.Controls.Add(Me.txt126)
        Me.tbp17.Controls.Add(Me.grp32)
        Me.tbp17.Controls.Add(Me.grp31)
        Me.tbp17.Controls.Add(Me.lbl205)
        Me.tbp17.Controls.Add(Me.txt125)
        Me.tbp17.Controls.Add(Me.lbl207)
        Me.tbp17.Controls.Add(Me.txt127)
        Me.tbp17.Controls.Add(Me.grp30)
        Me.tbp17.Controls.Add(Me.grp29)
        resources.ApplyResources(Me.tbp17, "tbp17")
        Me.tbp17.Name = "tbp17"
        Me.tbp17.UseVisualStyleBackColor = True
        '
        'grp33
        '
        Me.grp33.Controls.Add(Me.txt139)
        Me.grp33.Controls.Add(Me.txt138)
        Me.grp33.Controls.Add(Me.txt137)
        Me.grp33.Controls.Add(Me.info24A)
        Me.grp33.Controls.Add(Me.info24C)
        Me.grp33.Controls.Add(Me.info24B)
        Me.grp33.Controls.Add(Me.info21B)
        Me.grp33.Controls.Add(Me.info21A)
        Me.grp33.Controls.Add(Me.info19)
        Me.grp33.Controls.Add(Me.info18)
        Me.grp33.Controls.Add(Me.info16C)
        Me.grp33.Controls.Add(Me.info16B)
        Me.grp33.Controls.Add(Me.info16A)
        Me.grp33.Controls.Add(Me.info15)
        Me.grp33.Controls.Add(Me.lkp40)
        Me.grp33.Controls.Add(Me.lkp39)
        Me.grp33.Controls.Add(Me.lkp38)
        Me.grp33.Controls.Add(Me.lkp37)
        Me.grp33.Controls.Add(Me.lkp36)
        Me.grp33.Controls.Add(Me.lkp35)
        Me.grp33.Controls.Add(Me.lkp34)
        Me.grp33.Controls.Add(Me.lkp33)
        Me.grp33.Controls.Add(Me.lkp32)
        Me.grp33.Controls.Add(Me.lkp31)
        Me.grp33.Controls.Add(Me.lkp30)
        Me.grp33.Controls.Add(Me.Label14)
        Me.grp33.Controls.Add(Me.Label13)
        Me.grp33.Controls.Add(Me.Label12)
        Me.grp33.Controls.Add(Me.Label11)
        Me.grp33.Controls.Add(Me.txt136)
        Me.grp33.Controls.Add(Me.Label10)
        Me.grp33.Controls.Add(Me.txt135)
        Me.grp33.Controls.Add(Me.Label9)
        Me.grp33.Controls.Add(Me.txt134)
        Me.grp33.Controls.Add(Me.Label8)
        Me.grp33.Controls.Add(Me.txt133)
        Me.grp33.Controls.Add(Me.Label7)
        Me.grp33.Controls.Add(Me.txt132)
        Me.grp33.Controls.Add(Me.Label6)
        Me.grp33.Controls.Add(Me.txt131)
        Me.grp33.Controls.Add(Me.Label15)
        Me.grp33.Controls.Add(Me.txt130)
        Me.grp33.Controls.Add(Me.Label16)
        Me.grp33.Controls.Add(Me.txt129)
        resources.ApplyResources(Me.grp33, "grp33")
        Me.grp33.Name = "grp33"
        Me.grp33.TabStop = False
        '
        'txt139
        '
        resources.ApplyResources(Me.txt139, "txt139")
        Me.txt139.Name = "txt139"
        Me.txt139.Tag = "11"
        '
        'txt138
        '
        resources.ApplyResources(Me.txt138, "txt138")
        Me.txt138.Name = "txt138"
        Me.txt138.Tag = "11"
        '
        'txt137
        '
        resources.ApplyResources(Me.txt137, "txt137")
        Me.txt137.Name = "txt137"
        Me.txt137.Tag = "11"
        '
        'info24A
        '
        resources.ApplyResources(Me.info24A, "info24A")
        Me.info24A.Name = "info24A"
        '
        'info24C
        '
        resources.ApplyResources(Me.info24C, "info24C")
        Me.info24C.Name = "info24C"
        '
        'info24B
        '
        resources.ApplyResources(Me.info24B, "info24B")
        Me.info24B.Name = "info24B"
        '
        'info21B
        '
        resources.ApplyResources(Me.info21B, "info21B")
        Me.info21B.Name = "info21B"
        '
        'info21A
        '
        resources.ApplyResources(Me.info21A, "info21A")
        Me.info21A.Name = "info21A"
        '
        'info19
        '
        resources.ApplyResources(Me.info19, "info19")
        Me.info19.Name = "info19"
        '
        'info18
        '
        resources.ApplyResources(Me.info18, "info18")
        Me.info18.Name = "info18"
        '
        'info16C
        '
        resources.ApplyResources(Me.info16C, "info16C")
        Me.info16C.Name = "info16C"
        '
        'info16B
        '
        resources.ApplyResources(Me.info16B, "info16B")
        Me.info16B.Name = "info16B"
        '
        'info16A
        '
        resources.ApplyResources(Me.info16A, "info16A")
        Me.info16A.Name = "info16A"
        '
        'info15
        '
        resources.ApplyResources(Me.info15, "info15")
        Me.info15.Name = "info15"
        '
        'lkp40
        '
        resources.ApplyResources(Me.lkp40, "lkp40")
        Me.lkp40.Name = "lkp40"
        Me.lkp40.TabStop = False
        Me.lkp40.UseVisualStyleBackColor = True
        '
        'lkp39
        '
        resources.ApplyResources(Me.lkp39, "lkp39")
        Me.lkp39.Name = "lkp39"
        Me.lkp39.TabStop = False
        Me.lkp39.UseVisualStyleBackColor = True
        '
        'lkp38
        '
        resources.ApplyResources(Me.lkp38, "lkp38")
        Me.lkp38.Name = "lkp38"
        Me.lkp38.TabStop = False
        Me.lkp38.UseVisualStyleBackColor = True
        '
        'lkp37
        '
        resources.ApplyResources(Me.lkp37, "lkp37")
        Me.lkp37.Name = "lkp37"
        Me.lkp37.TabStop = False
        Me.lkp37.UseVisualStyleBackColor = True
        '
        'lkp36
        '
        resources.ApplyResources(Me.lkp36, "lkp36")
        Me.lkp36.Name = "lkp36"
        Me.lkp36.TabStop = False
        Me.lkp36.UseVisualStyleBackColor = True
        '
        'lkp35
        '
        resources.ApplyResources(Me.lkp35, "lkp35")
        Me.lkp35.Name = "lkp35"
        Me.lkp35.TabStop = False
        Me.lkp35.UseVisualStyleBackColor = True
        '
        'lkp34
        '
        resources.ApplyResources(Me.lkp34, "lkp34")
        Me.lkp34.Name = "lkp34"
        Me.lkp34.TabStop = False
        Me.lkp34.UseVisualStyleBackColor = True
        '
        'lkp33
        '
        resources.ApplyResources(Me.lkp33, "lkp33")
        Me.lkp33.Name = "lkp33"
        Me.lkp33.TabStop = False
        Me.lkp33.UseVisualStyleBackColor = True
        '
        'lkp32
        '
        resources.ApplyResources(Me.lkp32, "lkp32")
        Me.lkp32.Name = "lkp32"
        Me.lkp32.TabStop = False
        Me.lkp32.UseVisualStyleBackColor = True
        '
        'lkp31
        '
        resources.ApplyResources(Me.lkp31, "lkp31")
        Me.lkp31.Name = "lkp31"
        Me.lkp31.TabStop = False
        Me.lkp31.UseVisualStyleBackColor = True
        '
        'lkp30
        '
        resources.ApplyResources(Me.lkp30, "lkp30")
        Me.lkp30.Name = "lkp30"
        Me.lkp30.TabStop = False
        Me.lkp30.UseVisualStyleBackColor = True
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'txt136
        '
        resources.ApplyResources(Me.txt136, "txt136")
        Me.txt136.Name = "txt136"
        Me.txt136.Tag = "11"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'txt135
        '
        resources.ApplyResources(Me.txt135, "txt135")
        Me.txt135.Name = "txt135"
        Me.txt135.Tag = "11"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'txt134
        '
        resources.ApplyResources(Me.txt134, "txt134")
        Me.txt134.Name = "txt134"
        Me.txt134.Tag = "11"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'txt133
        '
        resources.ApplyResources(Me.txt133, "txt133")
        Me.txt133.Name = "txt133"
        Me.txt133.Tag = "11"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'txt132
        '
        resources.ApplyResources(Me.txt132, "txt132")
        Me.txt132.Name = "txt132"
        Me.txt132.Tag = "11"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'txt131
        '
        resources.ApplyResources(Me.txt131, "txt131")
        Me.txt131.Name = "txt131"
        Me.txt131.Tag = "11"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'txt130
        '
        resources.ApplyResources(Me.txt130, "txt130")
        Me.txt130.Name = "txt130"
        Me.txt130.Tag = "11"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'txt129
        '
        resources.ApplyResources(Me.txt129, "txt129")
        Me.txt129.Name = "txt129"
        Me.txt129.Tag = "11"
        '
        'lbl206
        '
        resources.ApplyResources(Me.lbl206, "lbl206")
        Me.lbl206.Name = "lbl206"
        '
        'txt126
        '
        resources.ApplyResources(Me.txt126, "txt126")
        Me.txt126.Name = "txt126"
        Me.txt126.Tag = "11"
        '
        'grp32
        '
        Me.grp32.Controls.Add(Me.lbl204)
        Me.grp32.Controls.Add(Me.txt124)
        Me.grp32.Controls.Add(Me.opt35)
        Me.grp32.Controls.Add(Me.opt34)
        resources.ApplyResources(Me.grp32, "grp32")
        Me.grp32.Name = "grp32"
        Me.grp32.TabStop = False
        '
        'lbl204
        '
        resources.ApplyResources(Me.lbl204, "lbl204")
        Me.lbl204.Name = "lbl204"
        '
        'txt124
        '
        resources.ApplyResources(Me.txt124, "txt124")
        Me.txt124.Name = "txt124"
        Me.txt124.Tag = "11"
        '
        'opt35
        '
        resources.ApplyResources(Me.opt35, "opt35")
        Me.opt35.Name = "opt35"
        Me.opt35.UseVisualStyleBackColor = True
        '
        'opt34
        '
        resources.ApplyResources(Me.opt34, "opt34")
        Me.opt34.Checked = True
        Me.opt34.Name = "opt34"
        Me.opt34.TabStop = True
        Me.opt34.UseVisualStyleBackColor = True
        '
        'grp31
        '
        Me.grp31.Controls.Add(Me.opt33)
        Me.grp31.Controls.Add(Me.opt32)
        resources.ApplyResources(Me.grp31, "grp31")
        Me.grp31.Name = "grp31"
        Me.grp31.TabStop = False
        '
        'opt33
        '
        resources.ApplyResources(Me.opt33, "opt33")
        Me.opt33.Name = "opt33"
        Me.opt33.UseVisualStyleBackColor = True
        '
        'opt32
        '
        resources.ApplyResources(Me.opt32, "opt32")
        Me.opt32.Checked = True
        Me.opt32.Name = "opt32"
        Me.opt32.TabStop = True
        Me.opt32.UseVisualStyleBackColor = True
        '
        'lbl205
        '
        resources.ApplyResources(Me.lbl205, "lbl205")
        Me.lbl205.Name = "lbl205"
        '
        'txt125
        '
        resources.ApplyResources(Me.txt125, "txt125")
        Me.txt125.Name = "txt125"
        Me.txt125.Tag = "11"
        '
        'lbl207
        '
        resources.ApplyResources(Me.lbl207, "lbl207")
        Me.lbl207.Name = "lbl207"
        '
        'txt127
        '
        resources.ApplyResources(Me.txt127, "txt127")
        Me.txt127.Name = "txt127"
        Me.txt127.Tag = "11"
        '
        'grp30
        '
        Me.grp30.Controls.Add(Me.opt31)
        Me.grp30.Controls.Add(Me.opt30)
        resources.ApplyResources(Me.grp30, "grp30")
        Me.grp30.Name = "grp30"
        Me.grp30.TabStop = False
        '
        'opt31
        '
        resources.ApplyResources(Me.opt31, "opt31")
        Me.opt31.Name = "opt31"
        Me.opt31.UseVisualStyleBackColor = True
        '
        'opt30
        '
        resources.ApplyResources(Me.opt30, "opt30")
        Me.opt30.Checked = True
        Me.opt30.Name = "opt30"
        Me.opt30.TabStop = True
        Me.opt30.UseVisualStyleBackColor = True
        '
        'grp29
        '
        Me.grp29.Controls.Add(Me.opt29)
        Me.grp29.Controls.Add(Me.opt28)
        resources.ApplyResources(Me.grp29, "grp29")
        Me.grp29.Name = "grp29"
        Me.grp29.TabStop = False
        '
        'opt29
        '
        resources.ApplyResources(Me.opt29, "opt29")
        Me.opt29.Name = "opt29"
        Me.opt29.UseVisualStyleBackColor = True
        '
        'opt28
        '
        resources.ApplyResources(Me.opt28, "opt28")
        Me.opt28.Checked = True
        Me.opt28.Name = "opt28"
        Me.opt28.TabStop = True
        Me.opt28.UseVisualStyleBackColor = True
        '
        'tbp3
        '
        Me.tbp3.Controls.Add(Me.pnl3)
        resources.ApplyResources(Me.tbp3, "tbp3")
        Me.tbp3.Name = "tbp3"
        Me.tbp3.UseVisualStyleBackColor = True
        '
        'pnl3
        '
        Me.pnl3.Controls.Add(Me.tabc1)
        resources.ApplyResources(Me.pnl3, "pnl3")
        Me.pnl3.Name = "pnl3"
        '
        'tabc1
        '
        Me.tabc1.Controls.Add(Me.tbp4)
        Me.tabc1.Controls.Add(Me.tbp5)
        Me.tabc1.Controls.Add(Me.tbp6)
        resources.ApplyResources(Me.tabc1, "tabc1")
        Me.tabc1.Name = "tabc1"
        Me.tabc1.SelectedIndex = 0
        Me.tabc1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        '
        'tbp4
        '
        Me.tbp4.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.tbp4.Controls.Add(Me.grp8)
        Me.tbp4.Controls.Add(Me.lblNum3)
        resources.ApplyResources(Me.tbp4, "tbp4")
        Me.tbp4.Name = "tbp4"
        '
        'grp8
        '
        Me.grp8.Controls.Add(Me.grp7)
        Me.grp8.Controls.Add(Me.grp6)
        Me.grp8.Controls.Add(Me.grp5)
        Me.grp8.Controls.Add(Me.grp4)
        Me.grp8.Controls.Add(Me.grp3)
        Me.grp8.Controls.Add(Me.grp2)
        Me.grp8.Controls.Add(Me.cbo0)
        Me.grp8.Controls.Add(Me.lbl8)
        resources.ApplyResources(Me.grp8, "grp8")
        Me.grp8.Name = "grp8"
        Me.grp8.TabStop = False
        '
        'grp7
        '
        Me.grp7.Controls.Add(Me.txt25)
        Me.grp7.Controls.Add(Me.txt24)
        Me.grp7.Controls.Add(Me.txt23)
        Me.grp7.Controls.Add(Me.lbl26)
        Me.grp7.Controls.Add(Me.lbl25)
        Me.grp7.Controls.Add(Me.lbl24)
        resources.ApplyResources(Me.grp7, "grp7")
        Me.grp7.Name = "grp7"
        Me.grp7.TabStop = False
        '
        'txt25
        '
        resources.ApplyResources(Me.txt25, "txt25")
        Me.txt25.Name = "txt25"
        Me.txt25.Tag = "41"
        '
        'txt24
        '
        resources.ApplyResources(Me.txt24, "txt24")
        Me.txt24.Name = "txt24"
        Me.txt24.Tag = "41"
        '
        'txt23
        '
        resources.ApplyResources(Me.txt23, "txt23")
        Me.txt23.Name = "txt23"
        Me.txt23.Tag = "41"
        '
        'lbl26
        '
        resources.ApplyResources(Me.lbl26, "lbl26")
        Me.lbl26.Name = "lbl26"
        '
        'lbl25
        '
        resources.ApplyResources(Me.lbl25, "lbl25")
        Me.lbl25.Name = "lbl25"
        '
        'lbl24
        '
        resources.ApplyResources(Me.lbl24, "lbl24")
        Me.lbl24.Name = "lbl24"
        '
        'grp6
        '
        Me.grp6.Controls.Add(Me.txt22)
        Me.grp6.Controls.Add(Me.txt21)
        Me.grp6.Controls.Add(Me.txt20)
        Me.grp6.Controls.Add(Me.lbl23)
        Me.grp6.Controls.Add(Me.lbl22)
        Me.grp6.Controls.Add(Me.lbl21)
        resources.ApplyResources(Me.grp6, "grp6")
        Me.grp6.Name = "grp6"
        Me.grp6.TabStop = False
        '
        'txt22
        '
        resources.ApplyResources(Me.txt22, "txt22")
        Me.txt22.Name = "txt22"
        Me.txt22.Tag = "41"
        '
        'txt21
        '
        resources.ApplyResources(Me.txt21, "txt21")
        Me.txt21.Name = "txt21"
        Me.txt21.Tag = "41"
        '
        'txt20
        '
        resources.ApplyResources(Me.txt20, "txt20")
        Me.txt20.Name = "txt20"
        Me.txt20.Tag = "41"
        '
        'lbl23
        '
        resources.ApplyResources(Me.lbl23, "lbl23")
        Me.lbl23.Name = "lbl23"
        '
        'lbl22
        '
        resources.ApplyResources(Me.lbl22, "lbl22")
        Me.lbl22.Name = "lbl22"
        '
        'lbl21
        '
        resources.ApplyResources(Me.lbl21, "lbl21")
        Me.lbl21.Name = "lbl21"
        '
        'grp5
        '
        Me.grp5.Controls.Add(Me.txt19)
        Me.grp5.Controls.Add(Me.txt17)
        Me.grp5.Controls.Add(Me.txt16)
        Me.grp5.Controls.Add(Me.lbl20)
        Me.grp5.Controls.Add(Me.lbl19)
        Me.grp5.Controls.Add(Me.lbl18)
        resources.ApplyResources(Me.grp5, "grp5")
        Me.grp5.Name = "grp5"
        Me.grp5.TabStop = False
        '
        'txt19
        '
        resources.ApplyResources(Me.txt19, "txt19")
        Me.txt19.Name = "txt19"
        Me.txt19.Tag = "41"
        '
        'txt17
        '
        resources.ApplyResources(Me.txt17, "txt17")
        Me.txt17.Name = "txt17"
        Me.txt17.Tag = "41"
        '
        'txt16
        '
        resources.ApplyResources(Me.txt16, "txt16")
        Me.txt16.Name = "txt16"
        Me.txt16.Tag = "41"
        '
        'lbl20
        '
        resources.ApplyResources(Me.lbl20, "lbl20")
        Me.lbl20.Name = "lbl20"
        '
        'lbl19
        '
        resources.ApplyResources(Me.lbl19, "lbl19")
        Me.lbl19.Name = "lbl19"
        '
        'lbl18
        '
        resources.ApplyResources(Me.lbl18, "lbl18")
        Me.lbl18.Name = "lbl18"
        '
        'grp4
        '
        Me.grp4.Controls.Add(Me.txt15)
        Me.grp4.Controls.Add(Me.txt14)
        Me.grp4.Controls.Add(Me.txt13)
        Me.grp4.Controls.Add(Me.lbl17)
        Me.grp4.Controls.Add(Me.lbl16)
        Me.grp4.Controls.Add(Me.lbl15)
        resources.ApplyResources(Me.grp4, "grp4")
        Me.grp4.Name = "grp4"
        Me.grp4.TabStop = False
        '
        'txt15
        '
        resources.ApplyResources(Me.txt15, "txt15")
        Me.txt15.Name = "txt15"
        Me.txt15.Tag = "41"
        '
        'txt14
        '
        resources.ApplyResources(Me.txt14, "txt14")
        Me.txt14.Name = "txt14"
        Me.txt14.Tag = "41"
        '
        'txt13
        '
        resources.ApplyResources(Me.txt13, "txt13")
        Me.txt13.Name = "txt13"
        Me.txt13.Tag = "41"
        '
        'lbl17
        '
        resources.ApplyResources(Me.lbl17, "lbl17")
        Me.lbl17.Name = "lbl17"
        '
        'lbl16
        '
        resources.ApplyResources(Me.lbl16, "lbl16")
        Me.lbl16.Name = "lbl16"
        '
        'lbl15
        '
        resources.ApplyResources(Me.lbl15, "lbl15")
        Me.lbl15.Name = "lbl15"
        '
        'grp3
        '
        Me.grp3.Controls.Add(Me.txt12)
        Me.grp3.Controls.Add(Me.txt11)
        Me.grp3.Controls.Add(Me.txt10)
        Me.grp3.Controls.Add(Me.lbl14)
        Me.grp3.Controls.Add(Me.lbl13)
        Me.grp3.Controls.Add(Me.lbl12)
        resources.ApplyResources(Me.grp3, "grp3")
        Me.grp3.Name = "grp3"
        Me.grp3.TabStop = False
        '
        'txt12
        '
        resources.ApplyResources(Me.txt12, "txt12")
        Me.txt12.Name = "txt12"
        Me.txt12.Tag = "41"
        '
        'txt11
        '
        resources.ApplyResources(Me.txt11, "txt11")
        Me.txt11.Name = "txt11"
        Me.txt11.Tag = "41"
        '
        'txt10
        '
        resources.ApplyResources(Me.txt10, "txt10")
        Me.txt10.Name = "txt10"
        Me.txt10.Tag = "41"
        '
        'lbl14
        '
        resources.ApplyResources(Me.lbl14, "lbl14")
        Me.lbl14.Name = "lbl14"
        '
        'lbl13
        '
        resources.ApplyResources(Me.lbl13, "lbl13")
        Me.lbl13.Name = "lbl13"
        '
        'lbl12
        '
        resources.ApplyResources(Me.lbl12, "lbl12")
        Me.lbl12.Name = "lbl12"
        '
        'grp2
        '
        Me.grp2.Controls.Add(Me.txt9)
        Me.grp2.Controls.Add(Me.txt8)
        Me.grp2.Controls.Add(Me.txt7)
        Me.grp2.Controls.Add(Me.lbl11)
        Me.grp2.Controls.Add(Me.lbl10)
        Me.grp2.Controls.Add(Me.lbl9)
        resources.ApplyResources(Me.grp2, "grp2")
        Me.grp2.Name = "grp2"
        Me.grp2.TabStop = False
        '
        'txt9
        '
        resources.ApplyResources(Me.txt9, "txt9")
        Me.txt9.Name = "txt9"
        Me.txt9.Tag = "41"
        '
        'txt8
        '
        resources.ApplyResources(Me.txt8, "txt8")
        Me.txt8.Name = "txt8"
        Me.txt8.Tag = "41"
        '
        'txt7
        '
        resources.ApplyResources(Me.txt7, "txt7")
        Me.txt7.Name = "txt7"
        Me.txt7.Tag = "41"
        '
        'lbl11
        '
        resources.ApplyResources(Me.lbl11, "lbl11")
        Me.lbl11.Name = "lbl11"
        '
        'lbl10
        '
        resources.ApplyResources(Me.lbl10, "lbl10")
        Me.lbl10.Name = "lbl10"
        '
        'lbl9
        '
        resources.ApplyResources(Me.lbl9, "lbl9")
        Me.lbl9.Name = "lbl9"
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        resources.ApplyResources(Me.cbo0, "cbo0")
        Me.cbo0.Name = "cbo0"
        '
        'lbl8
        '
        resources.ApplyResources(Me.lbl8, "lbl8")
        Me.lbl8.Name = "lbl8"
        '
        'lblNum3
        '
        resources.ApplyResources(Me.lblNum3, "lblNum3")
        Me.lblNum3.ForeColor = System.Drawing.Color.Blue
        Me.lblNum3.Name = "lblNum3"
        '
        'tbp5
        '
        Me.tbp5.Controls.Add(Me.grp12)
        Me.tbp5.Controls.Add(Me.grp9)
        Me.tbp5.Controls.Add(Me.lblNum4)
        resources.ApplyResources(Me.tbp5, "tbp5")
        Me.tbp5.Name = "tbp5"
        Me.tbp5.UseVisualStyleBackColor = True
        '
        'grp12
        '
        Me.grp12.Controls.Add(Me.lkp5)
        Me.grp12.Controls.Add(Me.lkp4)
        Me.grp12.Controls.Add(Me.lkp3)
        Me.grp12.Controls.Add(Me.lkp2)
        Me.grp12.Controls.Add(Me.cbo5)
        Me.grp12.Controls.Add(Me.cbo4)
        Me.grp12.Controls.Add(Me.cbo3)
        Me.grp12.Controls.Add(Me.cbo2)
        Me.grp12.Controls.Add(Me.lbl32)
        Me.grp12.Controls.Add(Me.lbl31)
        Me.grp12.Controls.Add(Me.lbl30)
        Me.grp12.Controls.Add(Me.lbl29)
        resources.ApplyResources(Me.grp12, "grp12")
        Me.grp12.Name = "grp12"
        Me.grp12.TabStop = False
        '
        'lkp5
        '
        resources.ApplyResources(Me.lkp5, "lkp5")
        Me.lkp5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lkp5.Name = "lkp5"
        '
        'lkp4
        '
        resources.ApplyResources(Me.lkp4, "lkp4")
        Me.lkp4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lkp4.Name = "lkp4"
        '
        'lkp3
        '
        resources.ApplyResources(Me.lkp3, "lkp3")
        Me.lkp3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lkp3.Name = "lkp3"
        '
        'lkp2
        '
        resources.ApplyResources(Me.lkp2, "lkp2")
        Me.lkp2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lkp2.Name = "lkp2"
        '
        'cbo5
        '
        Me.cbo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo5.DropDownWidth = 200
        Me.cbo5.FormattingEnabled = True
        resources.ApplyResources(Me.cbo5, "cbo5")
        Me.cbo5.Name = "cbo5"
        '
        'cbo4
        '
        Me.cbo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo4.DropDownWidth = 200
        Me.cbo4.FormattingEnabled = True
        resources.ApplyResources(Me.cbo4, "cbo4")
        Me.cbo4.Name = "cbo4"
        '
        'cbo3
        '
        Me.cbo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo3.DropDownWidth = 200
        Me.cbo3.FormattingEnabled = True
        resources.ApplyResources(Me.cbo3, "cbo3")
        Me.cbo3.Name = "cbo3"
        '
        'cbo2
        '
        Me.cbo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo2.DropDownWidth = 200
        Me.cbo2.FormattingEnabled = True
        resources.ApplyResources(Me.cbo2, "cbo2")
        Me.cbo2.Name = "cbo2"
        '
        'lbl32
        '
        resources.ApplyResources(Me.lbl32, "lbl32")
        Me.lbl32.Name = "lbl32"
        '
        'lbl31
        '
        resources.ApplyResources(Me.lbl31, "lbl31")
        Me.lbl31.Name = "lbl31"
        '
        'lbl30
        '
        resources.ApplyResources(Me.lbl30, "lbl30")
        Me.lbl30.Name = "lbl30"
        '
        'lbl29
        '
        resources.ApplyResources(Me.lbl29, "lbl29")
        Me.lbl29.Name = "lbl29"
        '
        'grp9
        '
        Me.grp9.Controls.Add(Me.grp11)
        Me.grp9.Controls.Add(Me.grp10)
        Me.grp9.Controls.Add(Me.opt8)
        Me.grp9.Controls.Add(Me.opt4)
        resources.ApplyResources(Me.grp9, "grp9")
        Me.grp9.Name = "grp9"
        Me.grp9.TabStop = False
        '
        'grp11
        '
        Me.grp11.Controls.Add(Me.NumUpDwn2)
        Me.grp11.Controls.Add(Me.NumUpDwn1)
        Me.grp11.Controls.Add(Me.lbl28)
        Me.grp11.Controls.Add(Me.lbl27)
        resources.ApplyResources(Me.grp11, "grp11")
        Me.grp11.Name = "grp11"
        Me.grp11.TabStop = False
        '
        'NumUpDwn2
        '
        resources.ApplyResources(Me.NumUpDwn2, "NumUpDwn2")
        Me.NumUpDwn2.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.NumUpDwn2.Name = "NumUpDwn2"
        '
        'NumUpDwn1
        '
        resources.ApplyResources(Me.NumUpDwn1, "NumUpDwn1")
        Me.NumUpDwn1.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.NumUpDwn1.Name = "NumUpDwn1"
        '
        'lbl28
        '
        resources.ApplyResources(Me.lbl28, "lbl28")
        Me.lbl28.Name = "lbl28"
        '
        'lbl27
        '
        resources.ApplyResources(Me.lbl27, "lbl27")
        Me.lbl27.Name = "lbl27"
        '
        'grp10
        '
        Me.grp10.Controls.Add(Me.NumUpDwn0)
        Me.grp10.Controls.Add(Me.cbo1)
        Me.grp10.Controls.Add(Me.opt7)
        Me.grp10.Controls.Add(Me.opt6)
        Me.grp10.Controls.Add(Me.opt5)
        resources.ApplyResources(Me.grp10, "grp10")
        Me.grp10.Name = "grp10"
        Me.grp10.TabStop = False
        '
        'NumUpDwn0
        '
        resources.ApplyResources(Me.NumUpDwn0, "NumUpDwn0")
        Me.NumUpDwn0.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.NumUpDwn0.Name = "NumUpDwn0"
        '
        'cbo1
        '
        Me.cbo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo1.FormattingEnabled = True
        resources.ApplyResources(Me.cbo1, "cbo1")
        Me.cbo1.Name = "cbo1"
        '
        'opt7
        '
        resources.ApplyResources(Me.opt7, "opt7")
        Me.opt7.Name = "opt7"
        Me.opt7.TabStop = True
        Me.opt7.UseVisualStyleBackColor = True
        '
        'opt6
        '
        resources.ApplyResources(Me.opt6, "opt6")
        Me.opt6.Name = "opt6"
        Me.opt6.TabStop = True
        Me.opt6.UseVisualStyleBackColor = True
        '
        'opt5
        '
        resources.ApplyResources(Me.opt5, "opt5")
        Me.opt5.Name = "opt5"
        Me.opt5.TabStop = True
        Me.opt5.UseVisualStyleBackColor = True
        '
        'opt8
        '
        resources.ApplyResources(Me.opt8, "opt8")
        Me.opt8.Name = "opt8"
        Me.opt8.TabStop = True
        Me.opt8.UseVisualStyleBackColor = True
        '
        'opt4
        '
        resources.ApplyResources(Me.opt4, "opt4")
        Me.opt4.Name = "opt4"
        Me.opt4.TabStop = True
        Me.opt4.UseVisualStyleBackColor = True
        '
        'lblNum4
        '
        resources.ApplyResources(Me.lblNum4, "lblNum4")
        Me.lblNum4.ForeColor = System.Drawing.Color.Blue
        Me.lblNum4.Name = "lblNum4"
        '
        'tbp6
        '
        Me.tbp6.Controls.Add(Me.cmd7)
        Me.tbp6.Controls.Add(Me.cmd6)
        Me.tbp6.Controls.Add(Me.cmd5)
        Me.tbp6.Controls.Add(Me.cmd4)
        Me.tbp6.Controls.Add(Me.txt31)
        Me.tbp6.Controls.Add(Me.lbl45)
        Me.tbp6.Controls.Add(Me.grp15)
        Me.tbp6.Controls.Add(Me.grp14)
        Me.tbp6.Controls.Add(Me.txt29)
        Me.tbp6.Controls.Add(Me.lbl43)
        Me.tbp6.Controls.Add(Me.grp13)
        Me.tbp6.Controls.Add(Me.txt26)
        Me.tbp6.Controls.Add(Me.lbl37)
        Me.tbp6.Controls.Add(Me.lblNum5)
        resources.ApplyResources(Me.tbp6, "tbp6")
        Me.tbp6.Name = "tbp6"
        Me.tbp6.UseVisualStyleBackColor = True
        '
        'cmd7
        '
        resources.ApplyResources(Me.cmd7, "cmd7")
        Me.cmd7.Name = "cmd7"
        Me.cmd7.UseVisualStyleBackColor = True
        '
        'cmd6
        '
        resources.ApplyResources(Me.cmd6, "cmd6")
        Me.cmd6.Name = "cmd6"
        Me.cmd6.UseVisualStyleBackColor = True
        '
        'cmd5
        '
        resources.ApplyResources(Me.cmd5, "cmd5")
        Me.cmd5.Name = "cmd5"
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        resources.ApplyResources(Me.cmd4, "cmd4")
        Me.cmd4.Name = "cmd4"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'txt31
        '
        resources.ApplyResources(Me.txt31, "txt31")
        Me.txt31.Name = "txt31"
        '
        'lbl45
        '
        resources.ApplyResources(Me.lbl45, "lbl45")
        Me.lbl45.Name = "lbl45"
        '
        'grp15
        '
        Me.grp15.Controls.Add(Me.opt12)
        Me.grp15.Controls.Add(Me.opt11)
        Me.grp15.Controls.Add(Me.opt9)
        Me.grp15.Controls.Add(Me.opt10)
        resources.ApplyResources(Me.grp15, "grp15")
        Me.grp15.Name = "grp15"
        Me.grp15.TabStop = False
        '
        'opt12
        '
        resources.ApplyResources(Me.opt12, "opt12")
        Me.opt12.Name = "opt12"
        Me.opt12.UseVisualStyleBackColor = True
        '
        'opt11
        '
        resources.ApplyResources(Me.opt11, "opt11")
        Me.opt11.Name = "opt11"
        Me.opt11.UseVisualStyleBackColor = True
        '
        'opt9
        '
        resources.ApplyResources(Me.opt9, "opt9")
        Me.opt9.Checked = True
        Me.opt9.Name = "opt9"
        Me.opt9.TabStop = True
        Me.opt9.UseVisualStyleBackColor = True
        '
        'opt10
        '
        resources.ApplyResources(Me.opt10, "opt10")
        Me.opt10.Name = "opt10"
        Me.opt10.UseVisualStyleBackColor = True
        '
        'grp14
        '
        Me.grp14.Controls.Add(Me.lbl44)
        Me.grp14.Controls.Add(Me.txt30)
        resources.ApplyResources(Me.grp14, "grp14")
        Me.grp14.Name = "grp14"
        Me.grp14.TabStop = False
        '
        'lbl44
        '
        resources.ApplyResources(Me.lbl44, "lbl44")
        Me.lbl44.Name = "lbl44"
        '
        'txt30
        '
        resources.ApplyResources(Me.txt30, "txt30")
        Me.txt30.Name = "txt30"
        Me.txt30.Tag = "11"
        '
        'txt29
        '
        resources.ApplyResources(Me.txt29, "txt29")
        Me.txt29.Name = "txt29"
        '
        'lbl43
        '
        resources.ApplyResources(Me.lbl43, "lbl43")
        Me.lbl43.Name = "lbl43"
        '
        'grp13
        '
        Me.grp13.Controls.Add(Me.lbl41)
        Me.grp13.Controls.Add(Me.lbl40)
        Me.grp13.Controls.Add(Me.lbl39)
        Me.grp13.Controls.Add(Me.txt28)
        Me.grp13.Controls.Add(Me.lkp1)
        Me.grp13.Controls.Add(Me.txt27)
        Me.grp13.Controls.Add(Me.lbl42)
        Me.grp13.Controls.Add(Me.lbl38)
        Me.grp13.Controls.Add(Me.chk9)
        resources.ApplyResources(Me.grp13, "grp13")
        Me.grp13.Name = "grp13"
        Me.grp13.TabStop = False
        '
        'lbl41
        '
        resources.ApplyResources(Me.lbl41, "lbl41")
        Me.lbl41.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl41.Name = "lbl41"
        '
        'lbl40
        '
        resources.ApplyResources(Me.lbl40, "lbl40")
        Me.lbl40.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl40.Name = "lbl40"
        '
        'lbl39
        '
        resources.ApplyResources(Me.lbl39, "lbl39")
        Me.lbl39.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl39.Name = "lbl39"
        '
        'txt28
        '
        resources.ApplyResources(Me.txt28, "txt28")
        Me.txt28.Name = "txt28"
        Me.txt28.Tag = "41"
        '
        'lkp1
        '
        resources.ApplyResources(Me.lkp1, "lkp1")
        Me.lkp1.Name = "lkp1"
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'txt27
        '
        resources.ApplyResources(Me.txt27, "txt27")
        Me.txt27.Name = "txt27"
        '
        'lbl42
        '
        resources.ApplyResources(Me.lbl42, "lbl42")
        Me.lbl42.Name = "lbl42"
        '
        'lbl38
        '
        resources.ApplyResources(Me.lbl38, "lbl38")
        Me.lbl38.Name = "lbl38"
        '
        'chk9
        '
        resources.ApplyResources(Me.chk9, "chk9")
        Me.chk9.Checked = True
        Me.chk9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk9.Name = "chk9"
        Me.chk9.UseVisualStyleBackColor = True
        '
        'txt26
        '
        resources.ApplyResources(Me.txt26, "txt26")
        Me.txt26.Name = "txt26"
        '
        'lbl37
        '
        resources.ApplyResources(Me.lbl37, "lbl37")
        Me.lbl37.Name = "lbl37"
        '
        'lblNum5
        '
        resources.ApplyResources(Me.lblNum5, "lblNum5")
        Me.lblNum5.ForeColor = System.Drawing.Color.Blue
        Me.lblNum5.Name = "lblNum5"
        '
        'tbp14
        '
        Me.tbp14.Controls.Add(Me.pic0)
        resources.ApplyResources(Me.tbp14, "tbp14")
        Me.tbp14.Name = "tbp14"
        Me.tbp14.UseVisualStyleBackColor = True
        '
        'pic0
        '
        resources.ApplyResources(Me.pic0, "pic0")
        Me.pic0.BackColor = System.Drawing.Color.Transparent
        Me.pic0.Controls.Add(Me.grp27)
        Me.pic0.Controls.Add(Me.grp28)
        Me.pic0.Controls.Add(Me.lblCurr)
        Me.pic0.Controls.Add(Me.lblOption1)
        Me.pic0.Controls.Add(Me.lblNr)
        Me.pic0.Controls.Add(Me.chkLoad1)
        Me.pic0.Controls.Add(Me.lblCompNr)
        Me.pic0.Controls.Add(Me.lbl64)
        Me.pic0.Controls.Add(Me.lbl63)
        Me.pic0.Controls.Add(Me.lbl62)
        Me.pic0.Controls.Add(Me.lbl61)
        Me.pic0.Controls.Add(Me.txt100)
        Me.pic0.Controls.Add(Me.txt99)
        Me.pic0.Controls.Add(Me.txt98)
        Me.pic0.Controls.Add(Me.txt97)
        Me.pic0.Controls.Add(Me.Label5)
        Me.pic0.Controls.Add(Me.txt96)
        Me.pic0.Controls.Add(Me.txt95)
        Me.pic0.Controls.Add(Me.txt94)
        Me.pic0.Controls.Add(Me.txt92)
        Me.pic0.Controls.Add(Me.txt91)
        Me.pic0.Controls.Add(Me.txt90)
        Me.pic0.Controls.Add(Me.txt89)
        Me.pic0.Controls.Add(Me.lbl69)
        Me.pic0.Controls.Add(Me.lbl71)
        Me.pic0.Controls.Add(Me.lbl70)
        Me.pic0.Controls.Add(Me.lbl68)
        Me.pic0.Controls.Add(Me.lbl67)
        Me.pic0.Controls.Add(Me.txt88)
        Me.pic0.Controls.Add(Me.txt113)
        Me.pic0.Controls.Add(Me.txt112)
        Me.pic0.Controls.Add(Me.lkp22)
        Me.pic0.Controls.Add(Me.lkpInfo16)
        Me.pic0.Controls.Add(Me.txt110)
        Me.pic0.Controls.Add(Me.txt93)
        Me.pic0.Controls.Add(Me.txt111)
        Me.pic0.Controls.Add(Me.lbl59)
        Me.pic0.Controls.Add(Me.lbl60)
        Me.pic0.Controls.Add(Me.lbl65)
        Me.pic0.Controls.Add(Me.lbl66)
        Me.pic0.Name = "pic0"
        Me.pic0.TabStop = False
        '
        'grp27
        '
        Me.grp27.Controls.Add(Me.lbl201)
        Me.grp27.Controls.Add(Me.txt121)
        Me.grp27.Controls.Add(Me.lbl200)
        Me.grp27.Controls.Add(Me.txt120)
        Me.grp27.Controls.Add(Me.lbl199)
        Me.grp27.Controls.Add(Me.txt119)
        Me.grp27.Controls.Add(Me.lbl198)
        Me.grp27.Controls.Add(Me.txt118)
        resources.ApplyResources(Me.grp27, "grp27")
        Me.grp27.Name = "grp27"
        Me.grp27.TabStop = False
        '
        'lbl201
        '
        resources.ApplyResources(Me.lbl201, "lbl201")
        Me.lbl201.ForeColor = System.Drawing.Color.Black
        Me.lbl201.Name = "lbl201"
        '
        'txt121
        '
        resources.ApplyResources(Me.txt121, "txt121")
        Me.txt121.Name = "txt121"
        '
        'lbl200
        '
        resources.ApplyResources(Me.lbl200, "lbl200")
        Me.lbl200.ForeColor = System.Drawing.Color.Black
        Me.lbl200.Name = "lbl200"
        '
        'txt120
        '
        resources.ApplyResources(Me.txt120, "txt120")
        Me.txt120.Name = "txt120"
        '
        'lbl199
        '
        resources.ApplyResources(Me.lbl199, "lbl199")
        Me.lbl199.ForeColor = System.Drawing.Color.Black
        Me.lbl199.Name = "lbl199"
        '
        'txt119
        '
        resources.ApplyResources(Me.txt119, "txt119")
        Me.txt119.Name = "txt119"
        '
        'lbl198
        '
        resources.ApplyResources(Me.lbl198, "lbl198")
        Me.lbl198.ForeColor = System.Drawing.Color.Black
        Me.lbl198.Name = "lbl198"
        '
        'txt118
        '
        resources.ApplyResources(Me.txt118, "txt118")
        Me.txt118.Name = "txt118"
        '
        'grp28
        '
        Me.grp28.Controls.Add(Me.txt123)
        Me.grp28.Controls.Add(Me.lbl203)
        resources.ApplyResources(Me.grp28, "grp28")
        Me.grp28.Name = "grp28"
        Me.grp28.TabStop = False
        '
        'txt123
        '
        resources.ApplyResources(Me.txt123, "txt123")
        Me.txt123.Name = "txt123"
        '
        'lbl203
        '
        resources.ApplyResources(Me.lbl203, "lbl203")
        Me.lbl203.ForeColor = System.Drawing.Color.Black
        Me.lbl203.Name = "lbl203"
        '
        'lblCurr
        '
        resources.ApplyResources(Me.lblCurr, "lblCurr")
        Me.lblCurr.Name = "lblCurr"
        '
        'lblOption1
        '
        resources.ApplyResources(Me.lblOption1, "lblOption1")
        Me.lblOption1.Name = "lblOption1"
        '
        'lblNr
        '
        resources.ApplyResources(Me.lblNr, "lblNr")
        Me.lblNr.Name = "lblNr"
        '
        'chkLoad1
        '
        resources.ApplyResources(Me.chkLoad1, "chkLoad1")
        Me.chkLoad1.Name = "chkLoad1"
        Me.chkLoad1.UseVisualStyleBackColor = True
        '
        'lblCompNr
        '
        Me.lblCompNr.ForeColor = System.Drawing.Color.Red
        resources.ApplyResources(Me.lblCompNr, "lblCompNr")
        Me.lblCompNr.Name = "lblCompNr"
        '
        'lbl64
        '
        resources.ApplyResources(Me.lbl64, "lbl64")
        Me.lbl64.ForeColor = System.Drawing.Color.Black
        Me.lbl64.Name = "lbl64"
        '
        'lbl63
        '
        resources.ApplyResources(Me.lbl63, "lbl63")
        Me.lbl63.ForeColor = System.Drawing.Color.Black
        Me.lbl63.Name = "lbl63"
        '
        'lbl62
        '
        resources.ApplyResources(Me.lbl62, "lbl62")
        Me.lbl62.ForeColor = System.Drawing.Color.Black
        Me.lbl62.Name = "lbl62"
        '
        'lbl61
        '
        resources.ApplyResources(Me.lbl61, "lbl61")
        Me.lbl61.ForeColor = System.Drawing.Color.Black
        Me.lbl61.Name = "lbl61"
        '
        'txt100
        '
        resources.ApplyResources(Me.txt100, "txt100")
        Me.txt100.Name = "txt100"
        '
        'txt99
        '
        resources.ApplyResources(Me.txt99, "txt99")
        Me.txt99.Name = "txt99"
        '
        'txt98
        '
        resources.ApplyResources(Me.txt98, "txt98")
        Me.txt98.Name = "txt98"
        '
        'txt97
        '
        resources.ApplyResources(Me.txt97, "txt97")
        Me.txt97.Name = "txt97"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Name = "Label5"
        '
        'txt96
        '
        resources.ApplyResources(Me.txt96, "txt96")
        Me.txt96.Name = "txt96"
        '
        'txt95
        '
        resources.ApplyResources(Me.txt95, "txt95")
        Me.txt95.Name = "txt95"
        Me.txt95.Tag = "311"
        '
        'txt94
        '
        resources.ApplyResources(Me.txt94, "txt94")
        Me.txt94.Name = "txt94"
        '
        'txt92
        '
        resources.ApplyResources(Me.txt92, "txt92")
        Me.txt92.Name = "txt92"
        '
        'txt91
        '
        resources.ApplyResources(Me.txt91, "txt91")
        Me.txt91.Name = "txt91"
        '
        'txt90
        '
        resources.ApplyResources(Me.txt90, "txt90")
        Me.txt90.Name = "txt90"
        '
        'txt89
        '
        resources.ApplyResources(Me.txt89, "txt89")
        Me.txt89.Name = "txt89"
        '
        'lbl69
        '
        resources.ApplyResources(Me.lbl69, "lbl69")
        Me.lbl69.ForeColor = System.Drawing.Color.Black
        Me.lbl69.Name = "lbl69"
        '
        'lbl71
        '
        resources.ApplyResources(Me.lbl71, "lbl71")
        Me.lbl71.ForeColor = System.Drawing.Color.Black
        Me.lbl71.Name = "lbl71"
        '
        'lbl70
        '
        resources.ApplyResources(Me.lbl70, "lbl70")
        Me.lbl70.ForeColor = System.Drawing.Color.Black
        Me.lbl70.Name = "lbl70"
        '
        'lbl68
        '
        resources.ApplyResources(Me.lbl68, "lbl68")
        Me.lbl68.ForeColor = System.Drawing.Color.Black
        Me.lbl68.Name = "lbl68"
        '
        'lbl67
        '
        resources.ApplyResources(Me.lbl67, "lbl67")
        Me.lbl67.ForeColor = System.Drawing.Color.Black
        Me.lbl67.Name = "lbl67"
        '
        'txt88
        '
        resources.ApplyResources(Me.txt88, "txt88")
        Me.txt88.Name = "txt88"
        '
        'txt113
        '
        resources.ApplyResources(Me.txt113, "txt113")
        Me.txt113.Name = "txt113"
        '
        'txt112
        '
        resources.ApplyResources(Me.txt112, "txt112")
        Me.txt112.Name = "txt112"
        '
        'lkp22
        '
        resources.ApplyResources(Me.lkp22, "lkp22")
        Me.lkp22.Name = "lkp22"
        Me.lkp22.TabStop = False
        Me.lkp22.UseVisualStyleBackColor = True
        '
        'lkpInfo16
        '
        Me.lkpInfo16.ForeColor = System.Drawing.Color.Blue
        resources.ApplyResources(Me.lkpInfo16, "lkpInfo16")
        Me.lkpInfo16.Name = "lkpInfo16"
        '
        'txt110
        '
        resources.ApplyResources(Me.txt110, "txt110")
        Me.txt110.Name = "txt110"
        '
        'txt93
        '
        resources.ApplyResources(Me.txt93, "txt93")
        Me.txt93.Name = "txt93"
        '
        'txt111
        '
        resources.ApplyResources(Me.txt111, "txt111")
        Me.txt111.Name = "txt111"
        '
        'lbl59
        '
        resources.ApplyResources(Me.lbl59, "lbl59")
        Me.lbl59.ForeColor = System.Drawing.Color.Black
        Me.lbl59.Name = "lbl59"
        '
        'lbl60
        '
        resources.ApplyResources(Me.lbl60, "lbl60")
        Me.lbl60.ForeColor = System.Drawing.Color.Black
        Me.lbl60.Name = "lbl60"
        '
        'lbl65
        '
        resources.ApplyResources(Me.lbl65, "lbl65")
        Me.lbl65.ForeColor = System.Drawing.Color.Black
        Me.lbl65.Name = "lbl65"
        '
        'lbl66
        '
        resources.ApplyResources(Me.lbl66, "lbl66")
        Me.lbl66.ForeColor = System.Drawing.Color.Black
        Me.lbl66.Name = "lbl66"
        '
        'cmd3
        '
        resources.ApplyResources(Me.cmd3, "cmd3")
        Me.cmd3.Name = "cmd3"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'txt2
        '
        resources.ApplyResources(Me.txt2, "txt2")
        Me.txt2.Name = "txt2"
        '
        'txt1
        '
        resources.ApplyResources(Me.txt1, "txt1")
        Me.txt1.Name = "txt1"
        '
        'lbl2
        '
        resources.ApplyResources(Me.lbl2, "lbl2")
        Me.lbl2.Name = "lbl2"
        '
        'cmd0
        '
        resources.ApplyResources(Me.cmd0, "cmd0")
        Me.cmd0.Name = "cmd0"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        resources.ApplyResources(Me.cmd2, "cmd2")
        Me.cmd2.Name = "cmd2"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        resources.ApplyResources(Me.cmd1, "cmd1")
        Me.cmd1.Name = "cmd1"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'lbl1
        '
        resources.ApplyResources(Me.lbl1, "lbl1")
        Me.lbl1.Name = "lbl1"
        '
        'Fbd1
        '
        Me.Fbd1.FileName = "Fbd0"
        '
        'chk21
        '
        resources.ApplyResources(Me.chk21, "chk21")
        Me.chk21.Name = "chk21"
        Me.chk21.UseVisualStyleBackColor = True
        '
        'frmFinancialOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.tabc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmFinancialOptions"
        Me.ShowInTaskbar = False
        Me.tabc.ResumeLayout(False)
        Me.tbp0.ResumeLayout(False)
        Me.pnl0.ResumeLayout(False)
        Me.tabc2.ResumeLayout(False)
        Me.tbp7.ResumeLayout(False)
        Me.tbp7.PerformLayout()
        Me.tbp8.ResumeLayout(False)
        Me.tbp8.PerformLayout()
        Me.pan0.ResumeLayout(False)
        Me.grp18.ResumeLayout(False)
        Me.grp18.PerformLayout()
        Me.grp19.ResumeLayout(False)
        Me.grp19.PerformLayout()
        Me.grp17.ResumeLayout(False)
        Me.grp17.PerformLayout()
        Me.grp16.ResumeLayout(False)
        Me.grp16.PerformLayout()
        Me.tbp9.ResumeLayout(False)
        Me.tbp9.PerformLayout()
        Me.tbp10.ResumeLayout(False)
        Me.tbp10.PerformLayout()
        Me.tbp1.ResumeLayout(False)
        Me.pnl1.ResumeLayout(False)
        Me.tabc3.ResumeLayout(False)
        Me.tbp11.ResumeLayout(False)
        Me.tbp11.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.tbp12.ResumeLayout(False)
        Me.tbp12.PerformLayout()
        Me.tbp13.ResumeLayout(False)
        Me.tbp13.PerformLayout()
        Me.tbp2.ResumeLayout(False)
        Me.pnl2.ResumeLayout(False)
        Me.tabc4.ResumeLayout(False)
        Me.tbp16.ResumeLayout(False)
        Me.tbp16.PerformLayout()
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        Me.tbp17.ResumeLayout(False)
        Me.tbp17.PerformLayout()
        Me.grp33.ResumeLayout(False)
        Me.grp33.PerformLayout()
        Me.grp32.ResumeLayout(False)
        Me.grp32.PerformLayout()
        Me.grp31.ResumeLayout(False)
        Me.grp31.PerformLayout()
        Me.grp30.ResumeLayout(False)
        Me.grp30.PerformLayout()
        Me.grp29.ResumeLayout(False)
        Me.grp29.PerformLayout()
        Me.tbp3.ResumeLayout(False)
        Me.pnl3.ResumeLayout(False)
        Me.tabc1.ResumeLayout(False)
        Me.tbp4.ResumeLayout(False)
        Me.tbp4.PerformLayout()
        Me.grp8.ResumeLayout(False)
        Me.grp8.PerformLayout()
        Me.grp7.ResumeLayout(False)
        Me.grp7.PerformLayout()
        Me.grp6.ResumeLayout(False)
        Me.grp6.PerformLayout()
        Me.grp5.ResumeLayout(False)
        Me.grp5.PerformLayout()
        Me.grp4.ResumeLayout(False)
        Me.grp4.PerformLayout()
        Me.grp3.ResumeLayout(False)
        Me.grp3.PerformLayout()
        Me.grp2.ResumeLayout(False)
        Me.grp2.PerformLayout()
        Me.tbp5.ResumeLayout(False)
        Me.tbp5.PerformLayout()
        Me.grp12.ResumeLayout(False)
        Me.grp12.PerformLayout()
        Me.grp9.ResumeLayout(False)
        Me.grp9.PerformLayout()
        Me.grp11.ResumeLayout(False)
        Me.grp11.PerformLayout()
        CType(Me.NumUpDwn2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpDwn1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp10.ResumeLayout(False)
        Me.grp10.PerformLayout()
        CType(Me.NumUpDwn0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbp6.ResumeLayout(False)
        Me.tbp6.PerformLayout()
        Me.grp15.ResumeLayout(False)
        Me.grp15.PerformLayout()
        Me.grp14.ResumeLayout(False)
        Me.grp14.PerformLayout()
        Me.grp13.ResumeLayout(False)
        Me.grp13.PerformLayout()
        Me.tbp14.ResumeLayout(False)
        Me.pic0.ResumeLayout(False)
        Me.pic0.PerformLayout()
        Me.grp27.ResumeLayout(False)
        Me.grp27.PerformLayout()
        Me.grp28.ResumeLayout(False)
        Me.grp28.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
