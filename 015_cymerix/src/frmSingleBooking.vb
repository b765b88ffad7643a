' Declares the controls, per-instance state and disposal logic of a Windows Forms dialog class, as
' the designer-managed half of a partial class. The WithEvents control fields let handlers in this
' class attach through Handles clauses, and the private fields hold booking, account, VAT and
' grid-layout state that those handlers share. Dispose frees the component container before
' handing off to the base form, and the constructor calls InitializeComponent. The imports bring
' the Math functions and the ODBC data types into scope unqualified.
Imports System.Math
Imports System.Data.Odbc

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSingleBooking
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even if disposing the container throws, so the
        ' base form's own cleanup is never skipped.
        Try
            ' The container is disposed only on an explicit Dispose call, when disposing is True,
            ' and only if it was ever assigned; otherwise the Nothing check stops a
            ' NullReferenceException.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one detaches the
    ''' Handles-clause handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents tlbr As System.Windows.Forms.ToolStrip
    Friend WithEvents btn0 As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents grp0 As System.Windows.Forms.GroupBox
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents cboVAT As System.Windows.Forms.ComboBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txt9 As System.Windows.Forms.TextBox
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblAmounts As System.Windows.Forms.Label
    Friend WithEvents lblVAT3 As System.Windows.Forms.Label
    Friend WithEvents lblVAT2 As System.Windows.Forms.Label
    Friend WithEvents lblVAT1 As System.Windows.Forms.Label
    Friend WithEvents lblVAT0 As System.Windows.Forms.Label
    Friend WithEvents chkVATCalc As System.Windows.Forms.CheckBox
    Friend WithEvents lblSequence As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblTNr As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblVal1 As System.Windows.Forms.Label
    Friend WithEvents lblVal0 As System.Windows.Forms.Label
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents mnu0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu0_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu1_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu2_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu As System.Windows.Forms.MenuStrip
    Friend WithEvents tabc0 As System.Windows.Forms.TabControl
    Friend WithEvents tbp0 As System.Windows.Forms.TabPage
    Friend WithEvents lst1 As System.Windows.Forms.ListBox
    Friend WithEvents lst5 As System.Windows.Forms.ListBox
    Friend WithEvents lst4 As System.Windows.Forms.ListBox
    Friend WithEvents lst3 As System.Windows.Forms.ListBox
    Friend WithEvents lst2 As System.Windows.Forms.ListBox
    Friend WithEvents lst0 As System.Windows.Forms.ListBox
    Friend WithEvents tbp1 As System.Windows.Forms.TabPage
    Friend WithEvents lst6 As System.Windows.Forms.ListBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn4 As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' The m_ fields start at their type defaults: a zero Date, a default utSBook value, False,
    ''' Nothing and 0.0.
    ''' </summary>
    Dim m_dtEntry As Date
    Dim m_uvSBook As modGLDeclares.utSBook
    Dim bUpdateVAT As Boolean
    Dim m_sSide As String
    Dim m_dVATFC As Double
    ''Define variables to hold values in from the VAT grid
    Dim dvShowUpdate As New DataView
    ''' <summary>
    ''' Suffixes 1 and 2 keep two accounts side by side, each with a number, a validity flag, a
    ''' foreign-currency flag and a currency code, so a change to one set usually needs the same
    ''' change to the other. In VB.NET the As clause applies to every name before it, so both names
    ''' here are String and start as Nothing.
    ''' </summary>
    Dim sAcctNum1, sAcctNum2 As String
    Dim bAcctValid1, bAcctValid2 As Boolean
    Dim bAcctAllowFC1, bAcctAllowFC2 As Boolean
    Dim sAcctFCCode1, sAcctFCCode2 As String

    ''VAT code associated with each account in the general Ledger.
    Dim sAcctVATCode1, sAcctVATCode2 As String
    ''VAT or not VAT, that is the question.
    Dim bVATFlag As Boolean

    ''' <summary>
    ''' All four names are Boolean and start as False, because one As clause covers the whole list.
    ''' </summary>
    Dim bUpdate, bBlankRowPresent, bIgnoreKey, bShownAll As Boolean
    ''Used by Update routine to identify return values that need to be captured.
    Dim nGetValue As Integer

    ''' <summary>
    ''' In VB.NET these field initialisers run inside the constructor, after the implicit base
    ''' constructor call and before InitializeComponent. Their values are therefore already set when
    ''' control setup runs.
    ''' </summary>
    Dim dv_sTable As String = "Chart of Accounts"
    Dim m_sTable As String = "MLG005T"
    ''' <summary>
    ''' A Short holds only -32768 to 32767, so storing a larger sort index or row number here would
    ''' raise an OverflowException.
    ''' </summary>
    Dim m_nSort As Short
    Dim bBusy As Boolean
    Dim nWhatRow As Short
    ''Used by the from for keeping track of which transaction is to be looked at.
    Dim lKey As Integer
    ''Constant used by the set up for the size of the 
    ''Grid for the form.
    Const NUM_GRID_COLS As Integer = 16
    ''' <summary>
    ''' Both arrays are declared without bounds and stay Nothing until they are sized with ReDim.
    ''' Indexing either one before that throws a NullReferenceException.
    ''' </summary>
    Dim sGridNames() As String
    Dim nGridWidth() As Integer
    ''Used by user control for grid sizing
    Public nSColumn As Short
    Dim sRate As String
    ''Used to stop the exit for the grid in the user control.
    Dim bRestoreGrid As Boolean

    ''' <summary>
    ''' The class declares no other constructor, so every instance of the form goes through this
    ''' InitializeComponent call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub


End Class
