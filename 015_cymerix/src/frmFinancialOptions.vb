' Declares the controls and the private working state of a Windows Forms dialog, as one part of a
' partial class. Each control field is Friend WithEvents, so any part of the class can attach
' handlers with a Handles clause. Those handlers follow the field when a new control is assigned
' to it. The controls include two tab controls, five tab pages, four panels and several group
' boxes, which hold labels, text boxes, check boxes, radio buttons and one button. The namespace
' imports listed here apply only to this file, not to the other parts of the class.
Imports CCCOClass
Imports DevComponents.DotNetBar
Imports CrystalDecisions.CrystalReports.Engine
Imports mivelor.DataAccess
Imports mivelor.Standard

Imports Newtonsoft.Json
Imports mivelor.ThirdParty.JSON

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFinancialOptions
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tabc As System.Windows.Forms.TabControl
    Friend WithEvents tbp0 As System.Windows.Forms.TabPage
    Friend WithEvents tbp1 As System.Windows.Forms.TabPage
    Friend WithEvents tbp2 As System.Windows.Forms.TabPage
    Friend WithEvents tbp3 As System.Windows.Forms.TabPage
    Friend WithEvents pnl0 As System.Windows.Forms.Panel
    Friend WithEvents pnl1 As System.Windows.Forms.Panel
    Friend WithEvents pnl2 As System.Windows.Forms.Panel
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents chk8 As System.Windows.Forms.CheckBox
    Friend WithEvents lblNum2 As System.Windows.Forms.Label
    Friend WithEvents pnl3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' This second TabControl has its own SelectedIndex, separate from that of tabc, so each
    ''' control tracks its selected page on its own.
    ''' </summary>
    Friend WithEvents tabc1 As System.Windows.Forms.TabControl
    Friend WithEvents tbp4 As System.Windows.Forms.TabPage
    Friend WithEvents grp8 As System.Windows.Forms.GroupBox
    Friend WithEvents grp7 As System.Windows.Forms.GroupBox
    Friend WithEvents txt25 As System.Windows.Forms.TextBox
    Friend WithEvents txt24 As System.Windows.Forms.TextBox
    Friend WithEvents txt23 As System.Windows.Forms.TextBox
    Friend WithEvents lbl26 As System.Windows.Forms.Label
    Friend WithEvents lbl25 As System.Windows.Forms.Label
    Friend WithEvents lbl24 As System.Windows.Forms.Label
    Friend WithEvents grp6 As System.Windows.Forms.GroupBox
    Friend WithEvents txt22 As System.Windows.Forms.TextBox
    Friend WithEvents txt21 As System.Windows.Forms.TextBox
    Friend WithEvents txt20 As System.Windows.Forms.TextBox
    Friend WithEvents lbl23 As System.Windows.Forms.Label
    Friend WithEvents lbl22 As System.Windows.Forms.Label
    Friend WithEvents lbl21 As System.Windows.Forms.Label
    Friend WithEvents grp5 As System.Windows.Forms.GroupBox
    Friend WithEvents txt19 As System.Windows.Forms.TextBox
    Friend WithEvents txt17 As System.Windows.Forms.TextBox
    Friend WithEvents txt16 As System.Windows.Forms.TextBox
    Friend WithEvents lbl20 As System.Windows.Forms.Label
    Friend WithEvents lbl19 As System.Windows.Forms.Label
    Friend WithEvents lbl18 As System.Windows.Forms.Label
    Friend WithEvents grp4 As System.Windows.Forms.GroupBox
    Friend WithEvents txt15 As System.Windows.Forms.TextBox
    Friend WithEvents txt14 As System.Windows.Forms.TextBox
    Friend WithEvents txt13 As System.Windows.Forms.TextBox
    Friend WithEvents lbl17 As System.Windows.Forms.Label
    Friend WithEvents lbl16 As System.Windows.Forms.Label
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents grp3 As System.Windows.Forms.GroupBox
    Friend WithEvents txt12 As System.Windows.Forms.TextBox
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents txt10 As System.Windows.Forms.TextBox
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents grp2 As System.Windows.Forms.GroupBox
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents lkp30 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txt136 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txt135 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txt134 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txt133 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt132 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt131 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txt130 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txt129 As System.Windows.Forms.TextBox
    Friend WithEvents lbl206 As System.Windows.Forms.Label
    Friend WithEvents txt126 As System.Windows.Forms.TextBox
    Friend WithEvents grp32 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl204 As System.Windows.Forms.Label
    Friend WithEvents txt124 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The RadioButtons come in pairs, each pair declared after a GroupBox. In Windows Forms, only
    ''' radio buttons that share a parent container exclude each other, so moving a button into a
    ''' different container changes which options can be checked together.
    ''' </summary>
    Friend WithEvents opt35 As System.Windows.Forms.RadioButton
    Friend WithEvents opt34 As System.Windows.Forms.RadioButton
    Friend WithEvents grp31 As System.Windows.Forms.GroupBox
    Friend WithEvents opt33 As System.Windows.Forms.RadioButton
    Friend WithEvents opt32 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl205 As System.Windows.Forms.Label
    Friend WithEvents txt125 As System.Windows.Forms.TextBox
    Friend WithEvents lbl207 As System.Windows.Forms.Label
    Friend WithEvents txt127 As System.Windows.Forms.TextBox
    Friend WithEvents grp30 As System.Windows.Forms.GroupBox
    Friend WithEvents opt31 As System.Windows.Forms.RadioButton
    Friend WithEvents opt30 As System.Windows.Forms.RadioButton
    Friend WithEvents grp29 As System.Windows.Forms.GroupBox
    Friend WithEvents opt29 As System.Windows.Forms.RadioButton
    Friend WithEvents opt28 As System.Windows.Forms.RadioButton
    Friend WithEvents grp27 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl201 As System.Windows.Forms.Label
    Friend WithEvents txt121 As System.Windows.Forms.TextBox
    Friend WithEvents lbl200 As System.Windows.Forms.Label
    Friend WithEvents txt120 As System.Windows.Forms.TextBox
    Friend WithEvents lbl199 As System.Windows.Forms.Label
    Friend WithEvents txt119 As System.Windows.Forms.TextBox
    Friend WithEvents lbl198 As System.Windows.Forms.Label
    Friend WithEvents txt118 As System.Windows.Forms.TextBox
    Friend WithEvents grp28 As System.Windows.Forms.GroupBox
    Friend WithEvents txt123 As System.Windows.Forms.TextBox
    Friend WithEvents lbl203 As System.Windows.Forms.Label
    Friend WithEvents chk21 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Class-level Dim fields are Private and start at their type defaults: Booleans are False,
    ''' numbers are zero, and strings, arrays and object references are Nothing. Code that reads
    ''' these fields before assigning them must allow for those starting values.
    ''' </summary>
    Dim bBusy As Boolean
    Dim nLanguage As Integer
    ''' <summary>
    ''' This public field is declared without an As clause, so its type is Object and it starts as
    ''' Nothing. A caller may store any value in it, and reading it as a Boolean needs a runtime
    ''' conversion.
    ''' </summary>
    Public bCalledFromTransaction
    Public bNewFlag As Boolean
    ''' <summary>
    ''' This holds only a reference, which stays Nothing until a view is assigned, because no
    ''' DataView is created here.
    ''' </summary>
    Dim m_dvClone As DataView
    Dim bShowing As Boolean
    Dim m_sMod As String
    Dim m_sModRPT As String
    Dim m_sTable As String
    Dim sDefDocfolder As String
    ''' <summary>
    ''' A Short holds -32768 to 32767. Under Visual Basic's default overflow checking, assigning a
    ''' larger Integer, such as 40000, throws OverflowException.
    ''' </summary>
    Dim m_index As Short
    Dim m_sFormNumber As String
    ''' <summary>
    ''' This is a reference only and starts as Nothing, because no mivelorCCCO instance is created
    ''' at declaration.
    ''' </summary>
    Dim m_ccTemp As mivelorCCCO

    Dim bIniForm As Boolean

    ''' <summary>
    ''' This array is declared without a size, so it stays Nothing until ReDim or an assignment
    ''' gives it elements. Reading its Length or any element before that throws
    ''' NullReferenceException.
    ''' </summary>
    Dim sFieldNames() As String

    Dim bFixedCurrecy As Boolean
    ''' <summary>
    ''' A single As clause covers both names, so each counter is an Integer that starts at 0.
    ''' </summary>
    Dim g_PageCounterAR, g_PageCounterAP As Integer

End Class
