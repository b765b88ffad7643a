' Declares a Windows form's controls (labels, check boxes, a button, a nested menu, a tab page and
' six list boxes) and the plain fields it keeps for account numbers, VAT flags and codes, sorting
' and grid layout. The constructor's only step is InitializeComponent. Dispose releases the
' components container before the base form's own disposal.
Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSingleBookingTemp
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even when components.Dispose throws.
        Try
            ' disposing is False on the finalizer path, where other managed objects must not be
            ' touched, and components can be Nothing, so both are checked first.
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
    ''' WithEvents lets handlers attach through Handles clauses, and assigning a new control to one
    ''' of these fields moves those handlers to it.
    ''' </summary>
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
    Friend WithEvents lblVATpercent As System.Windows.Forms.Label

    Private m_dtEntry As Date
    Private m_uvSBook As utSBook

    Private bUpdateVAT As Boolean
    Private m_sSide As String
    Private m_dVATFC As Double

    ''' <summary>
    ''' Created empty with no Table set, so it holds no rows until a table is assigned.
    ''' </summary>
    Dim dvShowUpdate As New DataView

    '   moved from bookings for multiple accounts

    Private sAcctNum1 As String
    ''' <summary>
    ''' Account data comes in pairs with suffix 1 and 2: number, validity flag, FC permission, FC
    ''' code and VAT code for each of two accounts.
    ''' </summary>
    Private sAcctNum2 As String
    Private bAcctValid1 As Boolean
    Private bAcctValid2 As Boolean
    Private bAcctAllowFC1 As Boolean
    Private bAcctAllowFC2 As Boolean
    Private sAcctFCCode1 As String
    Private sAcctFCCode2 As String
    Private sAcctVATCode1 As String
    Private sAcctVATCode2 As String


    Private bVATFlag As Boolean


    ''' <summary>
    ''' Boolean fields start as False and integer fields as zero until code sets them.
    ''' </summary>
    Private bUpdate As Boolean
    Private bBlankRowPresent As Boolean
    Private bIgnoreKey As Boolean
    Private bShownAll As Boolean

    Private nGetValue As Integer
    ''' <summary>
    ''' These initializers run before the constructor body, so both table names are set once the
    ''' form exists.
    ''' </summary>
    Private dv_sTable As String = "Chart of Accounts"
    Private m_sTable As String = "BookingTempSingle"
    Private m_nSort As Short

    Private bBusy As Boolean
    Private nWhatRow As Short
    Private lKey As Integer


    ''' <summary>
    ''' sGridNames and nGridWidth are declared without bounds and stay Nothing until sized, so
    ''' indexing them earlier throws.
    ''' </summary>
    Private Const NUM_GRID_COLS As Integer = 16
    Private sGridNames() As String
    Private nGridWidth() As Integer
    ''' <summary>
    ''' These fields are Public, so any code holding the form can read or set them.
    ''' </summary>
    Public nSColumn As Short
    Public nFormNo As Short
    Public sRate As String
    Private bRestoreGrid As Boolean
End Class
