' Holds the controls and form-level state of the frmRecording window, a Windows Forms form that
' imports the System.Data and Crystal Reports engine namespaces. Every control is a Friend
' WithEvents field, so any method in the class can bind to its events with a Handles clause, and
' code elsewhere in the assembly can reach it. The Dim fields below are private and live as long
' as the form instance. They keep flags, account and VAT strings, sort and row positions, amounts
' and DataTables between event handlers.
Imports System.Data
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRecording
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one moves every
    ''' Handles-bound handler to the new object, and setting one to Nothing detaches those handlers.
    ''' </summary>
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents txt3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txt0 As System.Windows.Forms.TextBox
    Friend WithEvents lkp0 As System.Windows.Forms.Button
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents txt12 As System.Windows.Forms.TextBox
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents txt10 As System.Windows.Forms.TextBox
    Friend WithEvents txt9 As System.Windows.Forms.TextBox
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents lkp1 As System.Windows.Forms.Button
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents txt4 As System.Windows.Forms.TextBox
    Friend WithEvents txt6 As System.Windows.Forms.TextBox
    Friend WithEvents txt5 As System.Windows.Forms.TextBox
    Friend WithEvents cboVAT As System.Windows.Forms.ComboBox
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents cbo1 As System.Windows.Forms.ComboBox
    Friend WithEvents txt8 As System.Windows.Forms.TextBox
    Friend WithEvents txt7 As System.Windows.Forms.TextBox
    Friend WithEvents cbo0 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo11 As System.Windows.Forms.ComboBox
    Friend WithEvents cbo10 As System.Windows.Forms.ComboBox
    Friend WithEvents btn15_6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btn15_7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chk11 As System.Windows.Forms.CheckBox
    Friend WithEvents btn21 As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Class-level Dim fields are Private to this class, and each Boolean starts as False when the
    ''' form is constructed.
    ''' </summary>
    Dim bBusy As Boolean
    Dim bOption As Boolean
    Dim bMoving As Boolean
    Dim bListShown As Boolean
    Dim bShownAll As Boolean
    Dim bBlankRowPresent As Boolean
    Dim bInitGrid As Boolean
    Dim bUpdate As Boolean         'True when editing a record
    Dim bIgnoreKey As Boolean
    Dim bChangedIndex As Boolean
    Dim bExchange As Boolean
    Dim bExchRate As Boolean
    ''' <summary>
    ''' Class-level strings start as Nothing, and VB's = operator treats Nothing as equal to an
    ''' empty string, so comparisons with "" succeed before any assignment.
    ''' </summary>
    Dim sFWGroup As String
    Dim sFWCode As String
    Dim sCOC As String
    Dim sExch As String
    Dim sFC As String
    Dim sRecord As String
    Dim sAcctNum1 As String
    Dim sAcctNum2 As String
    Dim sAcctFCCode1 As String
    Dim sAcctFCCode2 As String
    Dim sAcctVATCode1 As String    '  Type of VAT associated with account sAcctNum1.
    Dim sAcctVATCode2 As String    '  Type of VAT associated with account sAcctNum2.
    Dim sAcctType1 As String
    Dim sAcctType2 As String
    ''' <summary>
    ''' This array is declared without bounds, so it is Nothing until a ReDim or an assignment sizes
    ''' it, and indexing it earlier throws NullReferenceException.
    ''' </summary>
    Dim sGridNames() As String
    Dim sAcctVATCodeMix1 As String
    Dim sAcctVATCodeMix2 As String
    Dim sVatCode1 As String
    Dim sVatCode2 As String
    Dim sVatCodeValue As String    ' Value of record in cbo6
    Dim sGotFocus As String
    Dim sVATCode As String         '  VAT Code
    Dim sVATAcct As String         '  VAT Account
    Dim sAcctVATCodeT1 As String
    Dim sAcctVATCodeT2 As String
    Dim nTabStops() As Integer
    Dim lTNr As Integer
    Dim lUser As Integer
    Dim lOldTranNr As Integer
    Dim lCurrTranNr As Integer
    Dim lStartVoucher As Integer
    Dim lEndVoucher As Integer
    ''' <summary>
    ''' Short fields hold only -32768 to 32767, and VB checks integer overflow by default, so
    ''' storing a row index such as 40000 here throws OverflowException.
    ''' </summary>
    Dim nWhatRow As Short
    Dim nWhatRowSB As Short
    Dim nGetValue As Short
    Dim nDebitDiv As Short
    Dim nCreditDiv As Short
    Dim nGridWidth() As Short
    Dim nGridAlign() As Short
    Dim m_nSort As Short
    Dim m_nSortPrev As Short
    Dim m_bDesc As Boolean
    Dim nLastChange As Short
    Dim nLastIndex As Short
    Dim nAccount As Short
    Dim dFWDate As Date
    ''' <summary>
    ''' Object-typed bookmarks can hold any value and start as Nothing, so readers must test for
    ''' Nothing before use.
    ''' </summary>
    Dim vStartBookmark As Object
    Dim vEndBookmark As Object
    ''' <summary>
    ''' A Const is substituted at compile time, so this count of 18 cannot change at run time.
    ''' </summary>
    Private Const NUM_GRID_COLS As Integer = 18
    ''' <summary>
    ''' The Const value 100 is fixed at compile time, like the grid column count above.
    ''' </summary>
    Private Const PAGE As Integer = 100

    Dim m_dtEntry As Date                       ' Used for Insert-function to store selected date as EntryDate for the new Voucher
    Dim m_uvSBook As modGLDeclares.utSBook

    ' Supervisor
    Dim bUpdateVAT As Boolean
    ''' <summary>
    ''' m_sSide starts as Nothing, and m_dVATFC starts at 0.
    ''' </summary>
    Dim m_sSide As String
    Dim m_dVATFC As Double

    ''' <summary>
    ''' The SB_ fields are separate storage from the similarly named fields above, so setting
    ''' SB_sAcctNum1 leaves sAcctNum1 unchanged, and the reverse also holds.
    ''' </summary>
    Dim SB_sAcctNum1 As String
    Dim SB_sAcctNum2 As String
    Dim SB_bAcctValid1 As Boolean           '  True if the account number is in the Accounts table.
    Dim SB_bAcctValid2 As Boolean           '  True if the account number is in the Accounts table.
    Dim SB_bAcctAllowFC1 As Boolean         ' True if the account is allowed for foreign currency transactions.
    Dim SB_bAcctAllowFC2 As Boolean         ' True if the account is allowed for foreign currency transactions.
    Dim SB_sAcctFCCode1 As String
    Dim SB_sAcctFCCode2 As String
    Dim SB_sAcctVATCode1 As String    '  Type of VAT associated with account sAcctNum1.
    Dim SB_sAcctVATCode2 As String    '  Type of VAT associated with account sAcctNum2.
    Dim SB_bVATFlag As Boolean
    Dim SB_bUpdate As Boolean         'True when editing a record
    Dim SB_bUpdateVAT As Boolean
    Dim SB_bBlankRowPresent As Boolean
    Dim nCountGrid As Integer

    Dim nEnd As Integer
    Dim nStart As Integer

    Dim bApplyFilter As Boolean
    Dim bApplyFilterMore As Boolean
    Dim sSingleBook As Short
    Dim bApplyMore As Boolean
    Dim bApplySearch As Boolean
    ''' <summary>
    ''' A class-level Date starts at Date.MinValue, which code can use to tell whether a search date
    ''' has been set.
    ''' </summary>
    Dim srEntryDate As Date
    Dim srAcctNum As String
    ''' <summary>
    ''' Amounts stored as Double are binary floating point, so for example 0.1 + 0.2 does not
    ''' compare equal to 0.3 with =.
    ''' </summary>
    Dim srAmountDebit As Double
    Dim srVatCode As String
    Dim srVouseqVat As Integer
    Dim srVatBase As Double
    Dim srAcctnumopp As String
    Dim srAmountCredit As Double
    Dim srVatIncl As Boolean
    Dim srVoucher As Integer
    Dim srVouchergr As String
    Dim srVoudate As Date
    Dim srText As String
    Dim srFCCode As String
    Dim srExchRate As Double
    Dim srFCAmount As Double
    Dim srVouchseq As Integer
    Dim srTranNr As Integer
    Dim srDateEntered As Date
    Dim srUpdatedBy As String
    Dim srDateUpdated As Date
    Dim srEnteredBy As String
    Dim sLastText As String
    Dim m_dAmtDebit As Double
    Dim m_dAmtCredit As Double
    Dim m_dBalance As Double

    Dim bDesc As Boolean
    Dim bload As Boolean
    ''' <summary>
    ''' Public fields such as nSColumn, bVoucherAnswer, m_index and bVATCodeAnswer can be read and
    ''' written by any code that holds a reference to this form instance.
    ''' </summary>
    Public nSColumn As Short
    Dim g_bFCRecord As Boolean
    Dim nRowCountGrid As Integer
    Dim bTextChange As Boolean
    Dim bDemoVersion As Boolean
    Public bVoucherAnswer As Boolean
    Dim bFlagDIV As Boolean
    Dim bFlagVoucher As Boolean
    Dim sBookingNr As String
    Public m_index As Short
    Dim sNr As String
    Dim nRowR As Integer
    Dim sRate As String
    Dim lKey As Integer
    Dim EntryDate As Date
    Dim bRestoreGrid As Boolean
    Dim nValueTAB As Short
    Dim bStatus As Boolean
    Dim bStats As Boolean
    Dim nCol As Short
    Dim bBackKey As Boolean
    Dim nRowIndex As Integer
    ''' <summary>
    ''' lPrevTransNr is a 64-bit Long while lOldTranNr and lCurrTranNr are 32-bit Integers, so
    ''' copying a value above 2147483647 from it into them throws OverflowException.
    ''' </summary>
    Dim lPrevTransNr As Long
    Dim nTranNrNext As Integer
    ' Cost center
    Dim nBkgOriginChange As Integer
    ''' <summary>
    ''' Each DataTable field is Nothing until assigned, so reading Rows or Columns before that
    ''' throws NullReferenceException.
    ''' </summary>
    Dim dvMLG001_7 As DataTable
    Dim dvMLG001_8 As DataTable
    Dim dvMLG001_9 As DataTable
    Dim dvMLG001_10 As DataTable
    Dim dvMLG001_11 As DataTable

    Dim g_bSearch As Boolean

    'New FS Mode and check for material displaying
    Dim bOptimizedFS As Boolean

    Dim bFixAmountFC As Boolean
    Public bVATCodeAnswer As Boolean
    ''' <summary>
    ''' previousValue is an Integer that starts at 0 for each new form instance.
    ''' </summary>
    Dim previousValue As Integer

    'To check the status of date changing
End Class
