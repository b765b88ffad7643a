' Windows Forms partial class that declares the controls and per-instance state for a
' booking-template form. The constructor builds the control tree through InitializeComponent
' before any other code can touch these fields. Dispose tears down the designer's component
' container and then the base form. The private fields are shared state for the class's other
' parts, and the public fields are open to callers.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBookingTemplates
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, so assigning a new control to one of
    ''' these fields moves the event handlers onto that control.
    ''' </summary>
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents cboVAT As System.Windows.Forms.ComboBox
    Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents lblOption As System.Windows.Forms.Label
    Friend WithEvents lblBlankMask As System.Windows.Forms.Label
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents lblVAT3 As System.Windows.Forms.Label
    Friend WithEvents lblVAT2 As System.Windows.Forms.Label
    Friend WithEvents lblVAT1 As System.Windows.Forms.Label
    Friend WithEvents lblVAT0 As System.Windows.Forms.Label
    Friend WithEvents chkVATCalc As System.Windows.Forms.CheckBox
    Friend WithEvents lblAmounts As System.Windows.Forms.Label
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ChkSingleOpen As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSingleBooking As System.Windows.Forms.CheckBox
    Friend WithEvents chkSingleAllDel As System.Windows.Forms.CheckBox
    Friend WithEvents lblTNr As System.Windows.Forms.Label
    Friend WithEvents chkEditSplit As System.Windows.Forms.CheckBox
    Friend WithEvents ChkClearEntryForm As System.Windows.Forms.CheckBox
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents lkp0 As System.Windows.Forms.Button

    Private bBusy As Boolean
    Private sFWCode As String
    Private sRecord As String
    ''' <summary>
    ''' Account state comes in parallel pairs with suffixes 1 and 2, one set per account, so a
    ''' change to one set usually needs the same change to its partner.
    ''' </summary>
    Private sAcctNum1 As String
    Private sAcctNum2 As String
    Private bAcctValid1 As Boolean
    Private bAcctValid2 As Boolean
    Private bAcctAllowFC1 As Boolean
    Private bAcctAllowFC2 As Boolean
    Private sAcctFCCode1 As String
    Private sAcctFCCode2 As String
    Private sAcctVATCode1 As String
    Private sAcctVATCode2 As String
    Private sAcctType1 As String
    Private sAcctType2 As String
    Private bVATFlag As Boolean
    Private bFlag As Boolean
    Private sBookingNr As String
    Private nGetValue As Integer
    Private sFC As String
    Private sCOC As String
    Private sExch As String
    Private sFWGroup As String
    Private dFWDate As Date
    ''' <summary>
    ''' Unlike the private state, any code holding the form can read and write these public fields.
    ''' </summary>
    Public cmd_shClick As Short
    Public sNr As String
    Public nRow As Integer
    Private nDebitDiv As Short
    Private nCreditDiv As Short

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's Dispose still runs even if disposing the
        ' container throws.
        Try
            ' When disposing is False, the call comes from finalization and managed objects are
            ' left alone; the Nothing check also covers a form that never created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
