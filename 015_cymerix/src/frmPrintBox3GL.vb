Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintBox3GL
    Inherits System.Windows.Forms.Form

    '*** Display Forms Private Declarations ***
    Dim bBusy As Boolean
    Dim nReportNr As Short
    Dim sLastObject As String
    Dim nLastIndex As Short
    ''' <summary>
    ''' Until assigned, both hold Date.MinValue, never Nothing.
    ''' </summary>
    Dim dtFrom, dtTo As Date
    Dim m_tblVAT3 As String
    ''' <summary>
    ''' Created empty along with the form; until a table is assigned, its Table is Nothing and it
    ''' exposes no rows.
    ''' </summary>
    Dim dvSet As New DataView
    Dim nRet As Integer
    Dim bSign As Boolean
    Dim bBackKey As Boolean
    Dim nModule As Short

    ''' <summary>
    ''' Every control field is Nothing until InitializeComponent runs, so nothing may use them
    ''' before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' InitializeComponent never assigns components, so it stays Nothing here; disposing is
            ' False on the finalizer path, where managed objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base Dispose run even when disposing the components throws.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrintBox3GL))
        Me.lblFormNum = New System.Windows.Forms.Label()
        Me.grp0 = New System.Windows.Forms.GroupBox()
        Me.chk0 = New System.Windows.Forms.CheckBox()
        Me.lbl0 = New System.Windows.Forms.Label()
        Me.txt0 = New System.Windows.Forms.TextBox()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.msk1 = New System.Windows.Forms.MaskedTextBox()
        Me.msk0 = New System.Windows.Forms.MaskedTextBox()
        Me.lkp0 = New System.Windows.Forms.Button()
        Me.lkp1 = New System.Windows.Forms.Button()
        Me.grp1 = New System.Windows.Forms.GroupBox()
        Me.chk4 = New System.Windows.Forms.CheckBox()
        Me.opt0 = New System.Windows.Forms.RadioButton()
        Me.opt1 = New System.Windows.Forms.RadioButton()
        Me.chk3 = New System.Windows.Forms.CheckBox()
        Me.chk2 = New System.Windows.Forms.CheckBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.txt1 = New System.Windows.Forms.TextBox()
        Me.grp2 = New System.Windows.Forms.GroupBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.cbo0 = New System.Windows.Forms.ComboBox()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmd4 = New System.Windows.Forms.Button()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.lblBlankMask = New System.Windows.Forms.Label()
        Me.lblTemplate = New System.Windows.Forms.Label()
        Me.txt2 = New System.Windows.Forms.TextBox()
        Me.txt3 = New System.Windows.Forms.TextBox()
        Me.cmd5 = New System.Windows.Forms.Button()
        Me.grp0.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.grp2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFormNum
        '
        Me.lblFormNum.AutoSize = True
        Me.lblFormNum.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormNum.ForeColor = System.Drawing.Color.Blue
        Me.lblFormNum.Location = New System.Drawing.Point(352, 0)
        Me.lblFormNum.Name = "lblFormNum"
        Me.lblFormNum.Size = New System.Drawing.Size(84, 14)
        Me.lblFormNum.TabIndex = 854
        Me.lblFormNum.Text = "7.30.02.000"
        '
        'grp0
        '
        Me.grp0.Controls.Add(Me.chk0)
        Me.grp0.Controls.Add(Me.lbl0)
        Me.grp0.Controls.Add(Me.txt0)
        Me.grp0.Controls.Add(Me.lbl1)
        Me.grp0.Controls.Add(Me.chk1)
        Me.grp0.Controls.Add(Me.lbl2)
        Me.grp0.Controls.Add(Me.msk1)
        Me.grp0.Controls.Add(Me.msk0)
        Me.grp0.Controls.Add(Me.lkp0)
        Me.grp0.Controls.Add(Me.lkp1)
        Me.grp0.Location = New System.Drawing.Point(9, 8)
        Me.grp0.Name = "grp0"
        Me.grp0.Size = New System.Drawing.Size(303, 105)
        Me.grp0.TabIndex = 0
        Me.grp0.TabStop = False
        Me.grp0.Text = " Filter"
        '
        'chk0
        '
        Me.chk0.AutoSize = True
        Me.chk0.Checked = True
        Me.chk0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk0.Location = New System.Drawing.Point(20, 67)
        Me.chk0.Name = "chk0"
        Me.chk0.Size = New System.Drawing.Size(116, 17)
        Me.chk0.TabIndex = 3
        Me.chk0.Text = "Incl. &Trial Bookings"
        Me.chk0.UseVisualStyleBackColor = True
        '
        'lbl0
        '
        Me.lbl0.AutoSize = True
        Me.lbl0.Location = New System.Drawing.Point(20, 21)
        Me.lbl0.Name = "lbl0"
        Me.lbl0.Size = New System.Drawing.Size(42, 13)
        Me.lbl0.TabIndex = 868
        Me.lbl0.Text = "&Quarter"
        '
        'txt0
        '
        Me.txt0.Location = New System.Drawing.Point(74, 17)
        Me.txt0.MaxLength = 2
        Me.txt0.Name = "txt0"
        Me.txt0.Size = New System.Drawing.Size(72, 20)
        Me.txt0.TabIndex = 0
        Me.txt0.Tag = "5A0"
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(20, 41)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(30, 13)
        Me.lbl1.TabIndex = 866
        Me.lbl1.Text = "Date"
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(20, 83)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(138, 17)
        Me.chk1.TabIndex = 4
        Me.chk1.Text = "Incl. fixed &VAT-Records"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(180, 44)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(16, 13)
        Me.lbl2.TabIndex = 865
        Me.lbl2.Text = "to"
        '
        'msk1
        '
        Me.msk1.Location = New System.Drawing.Point(202, 41)
        Me.msk1.Mask = "00/00/0000"
        Me.msk1.Name = "msk1"
        Me.msk1.Size = New System.Drawing.Size(72, 20)
        Me.msk1.TabIndex = 2
        Me.msk1.ValidatingType = GetType(Date)
        '
        'msk0
        '
        Me.msk0.Location = New System.Drawing.Point(74, 40)
        Me.msk0.Mask = "00/00/0000"
        Me.msk0.Name = "msk0"
        Me.msk0.Size = New System.Drawing.Size(72, 20)
        Me.msk0.TabIndex = 1
        Me.msk0.ValidatingType = GetType(Date)
        '
        'lkp0
        '
        Me.lkp0.Location = New System.Drawing.Point(146, 40)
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
        Me.lkp1.Location = New System.Drawing.Point(274, 41)
        Me.lkp1.Margin = New System.Windows.Forms.Padding(0)
        Me.lkp1.Name = "lkp1"
        Me.lkp1.Size = New System.Drawing.Size(24, 20)
        Me.lkp1.TabIndex = 864
        Me.lkp1.TabStop = False
        Me.lkp1.Text = "..."
        Me.lkp1.UseVisualStyleBackColor = True
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.chk4)
        Me.grp1.Controls.Add(Me.opt0)
        Me.grp1.Controls.Add(Me.opt1)
        Me.grp1.Controls.Add(Me.chk3)
        Me.grp1.Controls.Add(Me.chk2)
        Me.grp1.Location = New System.Drawing.Point(9, 117)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(303, 115)
        Me.grp1.TabIndex = 1
        Me.grp1.TabStop = False
        Me.grp1.Text = "Report"
        '
        'chk4
        '
        Me.chk4.AutoSize = True
        Me.chk4.Enabled = False
        Me.chk4.Location = New System.Drawing.Point(20, 92)
        Me.chk4.Name = "chk4"
        Me.chk4.Size = New System.Drawing.Size(141, 17)
        Me.chk4.TabIndex = 4
        Me.chk4.Text = "Show Total per Account"
        Me.chk4.UseVisualStyleBackColor = True
        '
        'opt0
        '
        Me.opt0.AutoSize = True
        Me.opt0.Checked = True
        Me.opt0.Location = New System.Drawing.Point(20, 18)
        Me.opt0.Name = "opt0"
        Me.opt0.Size = New System.Drawing.Size(58, 17)
        Me.opt0.TabIndex = 0
        Me.opt0.TabStop = True
        Me.opt0.Text = "&Normal"
        Me.opt0.UseVisualStyleBackColor = True
        '
        'opt1
        '
        Me.opt1.AutoSize = True
        Me.opt1.Location = New System.Drawing.Point(20, 36)
        Me.opt1.Name = "opt1"
        Me.opt1.Size = New System.Drawing.Size(87, 17)
        Me.opt1.TabIndex = 1
        Me.opt1.Text = "S&wiss Report"
        Me.opt1.UseVisualStyleBackColor = True
        '
        'chk3
        '
        Me.chk3.AutoSize = True
        Me.chk3.Location = New System.Drawing.Point(20, 75)
        Me.chk3.Name = "chk3"
        Me.chk3.Size = New System.Drawing.Size(88, 17)
        Me.chk3.TabIndex = 3
        Me.chk3.Text = "Show Details"
        Me.chk3.UseVisualStyleBackColor = True
        '
        'chk2
        '
        Me.chk2.AutoSize = True
        Me.chk2.Location = New System.Drawing.Point(20, 58)
        Me.chk2.Name = "chk2"
        Me.chk2.Size = New System.Drawing.Size(108, 17)
        Me.chk2.TabIndex = 2
        Me.chk2.Text = "Final (set to fixed)"
        Me.chk2.UseVisualStyleBackColor = True
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(9, 275)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(54, 13)
        Me.lbl4.TabIndex = 859
        Me.lbl4.Text = "Template:"
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(9, 234)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(79, 13)
        Me.lbl3.TabIndex = 858
        Me.lbl3.Text = "Additional &Title:"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(9, 249)
        Me.txt1.MaxLength = 50
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(299, 20)
        Me.txt1.TabIndex = 2
        '
        'grp2
        '
        Me.grp2.Controls.Add(Me.lbl5)
        Me.grp2.Controls.Add(Me.cbo0)
        Me.grp2.Location = New System.Drawing.Point(9, 286)
        Me.grp2.Name = "grp2"
        Me.grp2.Size = New System.Drawing.Size(428, 43)
        Me.grp2.TabIndex = 860
        Me.grp2.TabStop = False
        Me.grp2.Visible = False
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(11, 16)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(73, 13)
        Me.lbl5.TabIndex = 862
        Me.lbl5.Text = "Report Name:"
        '
        'cbo0
        '
        Me.cbo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo0.FormattingEnabled = True
        Me.cbo0.Location = New System.Drawing.Point(91, 13)
        Me.cbo0.Name = "cbo0"
        Me.cbo0.Size = New System.Drawing.Size(298, 21)
        Me.cbo0.TabIndex = 0
        '
        'cmd3
        '
        Me.cmd3.Image = CType(resources.GetObject("cmd3.Image"), System.Drawing.Image)
        Me.cmd3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd3.Location = New System.Drawing.Point(322, 148)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(115, 38)
        Me.cmd3.TabIndex = 6
        Me.cmd3.Text = "&Excel"
        Me.cmd3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Image = CType(resources.GetObject("cmd0.Image"), System.Drawing.Image)
        Me.cmd0.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd0.Location = New System.Drawing.Point(322, 62)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(115, 38)
        Me.cmd0.TabIndex = 4
        Me.cmd0.Text = "Pre&view"
        Me.cmd0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Image = CType(resources.GetObject("cmd1.Image"), System.Drawing.Image)
        Me.cmd1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd1.Location = New System.Drawing.Point(322, 105)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(115, 38)
        Me.cmd1.TabIndex = 5
        Me.cmd1.Text = "&Print"
        Me.cmd1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.Image = CType(resources.GetObject("cmd4.Image"), System.Drawing.Image)
        Me.cmd4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd4.Location = New System.Drawing.Point(322, 234)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(115, 38)
        Me.cmd4.TabIndex = 7
        Me.cmd4.Text = "&Setup"
        Me.cmd4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Image = CType(resources.GetObject("cmd2.Image"), System.Drawing.Image)
        Me.cmd2.Location = New System.Drawing.Point(322, 19)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(115, 38)
        Me.cmd2.TabIndex = 3
        Me.cmd2.Text = "&Close"
        Me.cmd2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'lblBlankMask
        '
        Me.lblBlankMask.AutoSize = True
        Me.lblBlankMask.Location = New System.Drawing.Point(479, 254)
        Me.lblBlankMask.Name = "lblBlankMask"
        Me.lblBlankMask.Size = New System.Drawing.Size(63, 13)
        Me.lblBlankMask.TabIndex = 866
        Me.lblBlankMask.Text = "Blank Mask"
        '
        'lblTemplate
        '
        Me.lblTemplate.AutoSize = True
        Me.lblTemplate.Location = New System.Drawing.Point(9, 301)
        Me.lblTemplate.Name = "lblTemplate"
        Me.lblTemplate.Size = New System.Drawing.Size(0, 13)
        Me.lblTemplate.TabIndex = 867
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(482, 275)
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(115, 20)
        Me.txt2.TabIndex = 868
        Me.txt2.Visible = False
        '
        'txt3
        '
        Me.txt3.Location = New System.Drawing.Point(482, 299)
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(115, 20)
        Me.txt3.TabIndex = 869
        Me.txt3.Visible = False
        '
        'cmd5
        '
        Me.cmd5.Image = CType(resources.GetObject("cmd5.Image"), System.Drawing.Image)
        Me.cmd5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd5.Location = New System.Drawing.Point(322, 191)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(115, 38)
        Me.cmd5.TabIndex = 870
        Me.cmd5.Text = "P&DF"
        Me.cmd5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'frmPrintBox3GL
        '
        Me.AcceptButton = Me.cmd0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 333)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.grp2)
        Me.Controls.Add(Me.lblTemplate)
        Me.Controls.Add(Me.lblBlankMask)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.txt1)
        Me.Controls.Add(Me.grp1)
        Me.Controls.Add(Me.grp0)
        Me.Controls.Add(Me.lblFormNum)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintBox3GL"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Form"
        Me.grp0.ResumeLayout(False)
        Me.grp0.PerformLayout()
        Me.grp1.ResumeLayout(False)
        Me.grp1.PerformLayout()
        Me.grp2.ResumeLayout(False)
        Me.grp2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents lets Handles clauses attach, and assigning another control to a field moves its
    ''' handlers to that control.
    ''' </summary>
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    ''' <summary>
    ''' Parents the ten filter controls, so hiding, moving or disabling this box affects every one
    ''' of them together.
    ''' </summary>
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' opt0 and opt1 share this container, so checking one clears the other; opt0 starts checked.
    ''' </summary>
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents chk3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    ''' <summary>
    ''' MaxLength limits the additional title to 50 typed characters.
    ''' </summary>
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Starts with Visible False, so the report-name list inside stays hidden until code shows the
    ''' box.
    ''' </summary>
    Friend WithEvents grp2 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    ''' <summary>
    ''' The mask admits any eight digits, so an impossible day or month still fits; ValidatingType
    ''' only reports whether the text parses as a Date.
    ''' </summary>
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    ''' <summary>
    ''' Uses the same eight-digit mask as msk1 and sits before the "to" label, forming the left side
    ''' of the date pair.
    ''' </summary>
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    ''' <summary>
    ''' TabStop is False, so Tab moves between the date boxes and skips this lookup button.
    ''' </summary>
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    ''' <summary>
    ''' MaxLength caps typed input at two characters; the Tag string is set in the designer for
    ''' other code to read.
    ''' </summary>
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    ''' <summary>
    ''' DropDownList style allows only items already in the list, with no free text entry.
    ''' </summary>
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    ''' <summary>
    ''' As AcceptButton, pressing Enter clicks this button unless the focused control handles Enter
    ''' itself.
    ''' </summary>
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    ''' <summary>
    ''' Placed at x 479, past the 442-pixel client width, so it lies outside the form's visible
    ''' area.
    ''' </summary>
    Friend WithEvents lblBlankMask As System.Windows.Forms.Label
    Friend WithEvents lblTemplate As System.Windows.Forms.Label
    ''' <summary>
    ''' Starts disabled, so it can't be checked until code enables it.
    ''' </summary>
    Friend WithEvents chk4 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Hidden and placed at x 482, beyond the client width, so it never shows to the user.
    ''' </summary>
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents cmd5 As System.Windows.Forms.Button
End Class
