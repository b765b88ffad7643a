<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCostStatementMatrix
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fields declared with Dim at class level are Private and keep their values between calls for
    ''' as long as this form instance lives.
    ''' </summary>
    Dim nRowCountGrid As Integer
    Dim nCountGrid As Integer
    Dim nEnd As Integer
    Dim nStart As Integer

    ''' <summary>
    ''' These Public fields can be read or set by any code holding the form instance, before the
    ''' dialog is shown or after it closes.
    ''' </summary>
    Public nNr As Integer
    Public sCode As String
    Public sDes As String

    Private bBoolean As Boolean
    Private nIndex1 As Integer = -1
    Private sColumnName As String = String.Empty
    Public bSavePercent As Boolean

    Dim sLastObject As String
    Dim nLastIndex As Short
    Dim bBackKey As Boolean

    Private bOptionChange As Boolean
    Private bDateChange As Boolean

    Private dCOGrandTotal As Double
    Private nCountVariable As Short = 30

    Private g_dgrd As Double
    Private bChangedPace As Boolean = False

    Private nSColumn As Short
    Private nRecordCount As Integer = 0
    Private nRecordEndCount As Integer = 0

    ''' <summary>
    ''' InitializeComponent must run first; until it does, every control field declared below is
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' MyBase.Dispose is in Finally so the form's own resources are released even if disposing
        ' the component container throws.
        Try
            ' InitializeComponent never assigns components, so this check keeps Dispose from
            ' failing.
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCostStatementMatrix))
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.chk0 = New System.Windows.Forms.CheckBox()
        Me.opt0 = New System.Windows.Forms.RadioButton()
        Me.opt1 = New System.Windows.Forms.RadioButton()
        Me.mskBlank = New System.Windows.Forms.MaskedTextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.msk1 = New System.Windows.Forms.MaskedTextBox()
        Me.msk0 = New System.Windows.Forms.MaskedTextBox()
        Me.lkp0 = New System.Windows.Forms.Button()
        Me.lkp1 = New System.Windows.Forms.Button()
        Me.lblFormNum = New System.Windows.Forms.Label()
        Me.grdKTCO = New System.Windows.Forms.DataGridView()
        Me.grd0 = New System.Windows.Forms.DataGridView()
        Me.grd1 = New System.Windows.Forms.DataGridView()
        Me.grdKSTCC = New System.Windows.Forms.DataGridView()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.grp0.SuspendLayout()
        CType(Me.grdKTCO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdKSTCC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grp0
        '
        Me.grp0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grp0.Controls.Add(Me.chk0)
        Me.grp0.Controls.Add(Me.opt0)
        Me.grp0.Controls.Add(Me.opt1)
        Me.grp0.Controls.Add(Me.mskBlank)
        Me.grp0.Controls.Add(Me.lbl1)
        Me.grp0.Controls.Add(Me.cmd0)
        Me.grp0.Controls.Add(Me.lbl2)
        Me.grp0.Controls.Add(Me.cmd1)
        Me.grp0.Controls.Add(Me.msk1)
        Me.grp0.Controls.Add(Me.msk0)
        Me.grp0.Controls.Add(Me.lkp0)
        Me.grp0.Controls.Add(Me.lkp1)
        Me.grp0.Location = New System.Drawing.Point(0, 0)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(608, 83)
        Me.grp0.TabIndex = 0
        Me.grp0.TabStop = False
        Me.grp0.Text = " Filter"
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Location = New System.Drawing.Point(50, 60)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(180, 17)
        Me.chk0.TabIndex = 2
        Me.chk0.Text = "Include pre CC -> CC Calculation"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Checked = True
        Me.opt0.Location = New System.Drawing.Point(50, 16)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(69, 17)
        Me.opt0.TabIndex = 0
        Me.opt0.TabStop = True
        Me.opt0.Text = "CC -> CO"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(50, 38)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(87, 17)
        Me.opt1.TabIndex = 1
        Me.opt1.Text = "Pre-CC -> CC"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'mskBlank
        '
        Me.mskBlank.Location = New System.Drawing.Point(225, 42)
        Me.mskBlank.Mask = "00/00/0000"
        Me.mskBlank.Name = "mskBlank"
        Me.mskBlank.Size = New System.Drawing.Size(82, 20)
        Me.mskBlank.TabIndex = 970
        Me.mskBlank.ValidatingType = GetType(Date)
        Me.mskBlank.Visible = False
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(176, 23)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(30, 13)
        Me.lbl1.TabIndex = 866
        Me.lbl1.Text = "Date"
        '
        'cmd0
        '
        Me.cmd0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmd0.Location = New System.Drawing.Point(478, 21)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(124, 25)
        Me.cmd0.TabIndex = 5
        Me.cmd0.Text = "&Cancel"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(332, 23)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(16, 13)
        Me.lbl2.TabIndex = 865
        Me.lbl2.Text = "to"
        '
        'cmd1
        '
        Me.cmd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd1.Location = New System.Drawing.Point(478, 53)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(124, 25)
        Me.cmd1.TabIndex = 6
        Me.cmd1.Text = "S&earch"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(357, 19)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(72, 20)
        Me.msk1.TabIndex = 4
        Me.msk1.ValidatingType = GetType(Date)
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(225, 19)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(72, 20)
        Me.msk0.TabIndex = 3
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(297, 19)
        Me.lkp0.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp0.Name = "lkp0"
        Me.lkp0.Size = New System.Drawing.Size(24, 20)
        Me.lkp0.TabIndex = 863
        Me.lkp0.TabStop = False
        Me.lkp0.Text = "..."
        Me.lkp0.UseVisualStyleBackColor = True
        '
        'lkp1
        '
        Me.lkp1.Location = New System.Drawing.Point(429, 19)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 864
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'lblFormNum
        '
        Me.lblFormNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.BackColor = System.Drawing.Color.Transparent
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(795, 0)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 15)
        Me.lblFormNum.TabIndex = 807
        Me.lblFormNum.Text = "7.11.00.000"
        Me.lblFormNum.Visible = False
        '
        'grdKTCO
        '
        Me.grdKTCO.AllowUserToAddRows = False
        Me.grdKTCO.AllowUserToDeleteRows = False
        Me.grdKTCO.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grdKTCO.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.grdKTCO.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdKTCO.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdKTCO.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdKTCO.ColumnHeadersHeight = 33
        Me.grdKTCO.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdKTCO.Location = New System.Drawing.Point(261, 86)
        Me.grdKTCO.MultiSelect = False
        Me.grdKTCO.Name = "grdKTCO"
        Me.grdKTCO.ReadOnly = True
        Me.grdKTCO.RowHeadersVisible = False
        Me.grdKTCO.RowHeadersWidth = 35
        Me.grdKTCO.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grdKTCO.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdKTCO.RowTemplate.Height = 18
        Me.grdKTCO.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdKTCO.ShowCellToolTips = False
        Me.grdKTCO.Size = New System.Drawing.Size(618, 35)
        Me.grdKTCO.TabIndex = 15
        '
        'grd0
        '
        Me.grd0.AllowUserToAddRows = False
        Me.grd0.AllowUserToDeleteRows = False
        Me.grd0.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd0.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grd0.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd0.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grd0.ColumnHeadersHeight = 33
        Me.grd0.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grd0.Location = New System.Drawing.Point(0, 86)
        Me.grd0.MultiSelect = False
        Me.grd0.Name = "grd0"
        Me.grd0.ReadOnly = True
        Me.grd0.RowHeadersVisible = False
        Me.grd0.RowHeadersWidth = 35
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd0.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grd0.RowTemplate.Height = 18
        Me.grd0.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd0.ShowCellToolTips = False
        Me.grd0.Size = New System.Drawing.Size(261, 35)
        Me.grd0.TabIndex = 16
        '
        'grd1
        '
        Me.grd1.AllowUserToAddRows = False
        Me.grd1.AllowUserToDeleteRows = False
        Me.grd1.AllowUserToResizeColumns = False
        Me.grd1.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grd1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd1.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grd1.ColumnHeadersHeight = 31
        Me.grd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grd1.ColumnHeadersVisible = False
        Me.grd1.Location = New System.Drawing.Point(261, 121)
        Me.grd1.MultiSelect = False
        Me.grd1.Name = "grd1"
        Me.grd1.ReadOnly = True
        Me.grd1.RowHeadersVisible = False
        Me.grd1.RowHeadersWidth = 35
        DataGridViewCellStyle22.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grd1.RowsDefaultCellStyle = DataGridViewCellStyle22
        Me.grd1.RowTemplate.Height = 18
        Me.grd1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grd1.ShowCellToolTips = False
        Me.grd1.Size = New System.Drawing.Size(618, 473)
        Me.grd1.TabIndex = 17
        '
        'grdKSTCC
        '
        Me.grdKSTCC.AllowUserToAddRows = False
        Me.grdKSTCC.AllowUserToDeleteRows = False
        Me.grdKSTCC.AllowUserToResizeColumns = False
        Me.grdKSTCC.AllowUserToResizeRows = False
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle23.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grdKSTCC.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle23
        Me.grdKSTCC.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdKSTCC.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdKSTCC.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.grdKSTCC.ColumnHeadersHeight = 31
        Me.grdKSTCC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdKSTCC.ColumnHeadersVisible = False
        Me.grdKSTCC.Location = New System.Drawing.Point(0, 121)
        Me.grdKSTCC.MultiSelect = False
        Me.grdKSTCC.Name = "grdKSTCC"
        Me.grdKSTCC.ReadOnly = True
        Me.grdKSTCC.RowHeadersVisible = False
        Me.grdKSTCC.RowHeadersWidth = 35
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.CornflowerBlue
        Me.grdKSTCC.RowsDefaultCellStyle = DataGridViewCellStyle9
        Me.grdKSTCC.RowTemplate.Height = 18
        Me.grdKSTCC.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdKSTCC.ShowCellToolTips = False
        Me.grdKSTCC.Size = New System.Drawing.Size(261, 485)
        Me.grdKSTCC.TabIndex = 18
        '
        'cmd2
        '
        Me.cmd2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd2.Image = CType(resources.GetObject("cmd2.Image"), System.Drawing.Image)
        Me.cmd2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd2.Location = New System.Drawing.Point(631, 24)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(115, 38)
        Me.cmd2.TabIndex = 0
        Me.cmd2.Text = "Pre&view"
        Me.cmd2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmd3.Image = CType(resources.GetObject("cmd3.Image"), System.Drawing.Image)
        Me.cmd3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd3.Location = New System.Drawing.Point(752, 24)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(115, 38)
        Me.cmd3.TabIndex = 1
        Me.cmd3.Text = "&Print"
        Me.cmd3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'frmCostStatementMatrix
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmd0
        Me.ClientSize = New System.Drawing.Size(879, 606)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.grd1)
        Me.Controls.Add(Me.grdKSTCC)
        Me.Controls.Add(Me.grdKTCO)
        Me.Controls.Add(Me.grd0)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.lblFormNum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCostStatementMatrix"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        CType(Me.grdKTCO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdKSTCC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    ''' <summary>
    ''' msk0 and msk1 both use the mask 00/00/0000 with ValidatingType Date, so the masked text is
    ''' parsed as a Date when validated.
    ''' </summary>
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    ''' <summary>
    ''' TabStop is False on lkp0 and lkp1, so Tab skips them and moves from msk0 (TabIndex 3)
    ''' straight to msk1 (TabIndex 4).
    ''' </summary>
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    ''' <summary>
    ''' Also the form's CancelButton with DialogResult.Cancel; the form has no control box, so Esc
    ''' or this button closes the dialog.
    ''' </summary>
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Only grdKTCO and grd0 show column headers; grd1 and grdKSTCC sit directly below them at the
    ''' same x and width, so move or resize each pair together.
    ''' </summary>
    Friend WithEvents grdKTCO As System.Windows.Forms.DataGridView
    Friend WithEvents grd0 As System.Windows.Forms.DataGridView
    Friend WithEvents grd1 As System.Windows.Forms.DataGridView
    Friend WithEvents grdKSTCC As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' mskBlank uses the same date mask but starts hidden, and its TabIndex of 970 is the highest
    ''' in grp0.
    ''' </summary>
    Friend WithEvents mskBlank As System.Windows.Forms.MaskedTextBox
    ''' <summary>
    ''' opt0 and opt1 share grp0, so exactly one is selected; opt0 starts checked.
    ''' </summary>
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' chk0 is independent of opt0 and opt1, because a CheckBox in the same group takes no part in
    ''' radio selection.
    ''' </summary>
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The button images are read from the form's resources under the keys cmd2.Image and
    ''' cmd3.Image, and both buttons sit directly on the form rather than inside grp0.
    ''' </summary>
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
End Class
