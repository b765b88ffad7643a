' Declares a Windows Forms window as a designer-generated partial class: its controls are
' WithEvents fields, and its private fields hold state that other members of the class read and
' write. The constructor runs the base Form constructor and then InitializeComponent, so the
' control fields are set before the form is used. Dispose releases the components container and
' then always disposes the base form. Option Strict Off allows late binding and implicit narrowing
' conversions throughout this file.
Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRecurringDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for non-control components, so they are disposed together with the form; Dispose
    ''' only calls into it when it is not Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets handlers in this class bind to these controls with Handles clauses;
    ''' assigning a new instance to one of these fields moves its bindings to that instance.
    ''' </summary>
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboVAT As System.Windows.Forms.ComboBox
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt12 As System.Windows.Forms.TextBox
    Friend WithEvents txt10 As System.Windows.Forms.TextBox
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents txt9 As System.Windows.Forms.TextBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents lblFormNum As System.Windows.Forms.Label
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents opt1 As System.Windows.Forms.RadioButton
    Friend WithEvents opt0 As System.Windows.Forms.RadioButton
    Friend WithEvents msk1 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents msk0 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents msk2 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents chk0 As System.Windows.Forms.CheckBox
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents lblBlankMask As System.Windows.Forms.Label
    Friend WithEvents lblOption As System.Windows.Forms.Label
    Friend WithEvents txt13 As System.Windows.Forms.TextBox
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents pnl1 As System.Windows.Forms.Panel
    Friend WithEvents lblVAT3 As System.Windows.Forms.Label
    Friend WithEvents lblVAT2 As System.Windows.Forms.Label
    Friend WithEvents lblVAT1 As System.Windows.Forms.Label
    Friend WithEvents lblVAT0 As System.Windows.Forms.Label
    Friend WithEvents chkVATCalc As System.Windows.Forms.CheckBox
    Friend WithEvents lblAmounts As System.Windows.Forms.Label
    Friend WithEvents chkSingleAllDel As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSingleBooking As System.Windows.Forms.CheckBox
    Friend WithEvents ChkSingleOpen As System.Windows.Forms.CheckBox
    Friend WithEvents lblTNr As System.Windows.Forms.Label
    Friend WithEvents chkEditSplit As System.Windows.Forms.CheckBox
    Friend WithEvents ChkClearEntryForm As System.Windows.Forms.CheckBox
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn0 As System.Windows.Forms.Button
    Friend WithEvents msk3 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents cmd9 As System.Windows.Forms.Button
    Friend WithEvents cmd8 As System.Windows.Forms.Button
    Friend WithEvents cmd7 As System.Windows.Forms.Button
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents lkp3 As System.Windows.Forms.Button
    Friend WithEvents lkp2 As System.Windows.Forms.Button

    ''' <summary>
    ''' Class-level Dim fields are Private and start at their defaults: 0 for numbers, Nothing for
    ''' strings, False for flags, and Date.MinValue for dFWDate.
    ''' </summary>
    Dim nGetValue As Integer
    ' sFC wird neu benötigt zur Anzeige der FW
    Dim sFC As String
    Dim sFWCode As String
    Dim sCOC As String
    Dim sExch As String
    Dim sFWGroup As String
    Dim dFWDate As Date

    ''' <summary>
    ''' Set only by code not shown here; with no writer in view these flags simply stay False.
    ''' </summary>
    Dim bBusy As Boolean
    Dim bFlag As Boolean
    Dim sRecord As String
    Dim sBookingNr As String
    ''' <summary>
    ''' The fields ending in 1 and 2 form two parallel sets with the same shape: number, valid flag,
    ''' allow flag, two codes and a type string.
    ''' </summary>
    Dim sAcctNum1 As String
    Dim sAcctNum2 As String
    Dim bAcctValid1 As Boolean
    Dim bAcctValid2 As Boolean
    Dim bAcctAllowFC1 As Boolean
    Dim bAcctAllowFC2 As Boolean
    Dim sAcctFCCode1 As String
    Dim sAcctFCCode2 As String
    Dim sAcctVATCode1 As String
    Dim sAcctVATCode2 As String
    Dim sAcctType1 As String
    Dim sAcctType2 As String
    Dim bVATFlag As Boolean

    ''' <summary>
    ''' Unlike the Dim fields, these Public fields can be read and written by other classes. Short
    ''' holds -32768 to 32767.
    ''' </summary>
    Public cmd_shClick As Short

    Public sNr As String
    Public nRow As Integer
    ''' <summary>
    ''' Private Short fields, the same access as Dim but declared explicitly.
    ''' </summary>
    Private nDebitDiv As Short
    Private nCreditDiv As Short
    ' 11/11/05
    Private m_nSort As Short
    Private bFlagDIV As Boolean

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base Form must be constructed first; InitializeComponent then creates the controls
        ' and assigns the WithEvents fields, which attaches any Handles bindings.
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Standard dispose pattern: disposing is True when called through Dispose() and False when
    ''' called from a finalizer.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on the True path, because during finalization
            ' they may already have been collected.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Inside Finally, so the base form still releases its window handle and controls even
            ' if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
