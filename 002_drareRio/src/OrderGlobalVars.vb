' Holds the order module's per-instance state as private fields. Each field is exposed through a
' public read/write property whose getter returns it and whose setter overwrites it, with no
' check, event or side effect. The one exception is the status level, which is stored wider than
' it is exposed. The class inherits OrderGlobalConstants, so a single instance carries both the
' inherited members and this mutable state. No member is Shared, so two callers see the same
' values only when they hold the same instance. Every field starts at its type default (False, 0
' or Nothing) until assigned, so any property may be read in any order, even before it is set.
Option Strict Off
Option Explicit On

Imports mivelorAppDeclares.mivelorAppGlobalsModule
Imports mivelorAppDeclares.mivelorAppGlobalConstants

''' <summary>
''' Option Strict Off lets callers assign Integer or Long expressions to the Short properties below.
''' The narrowing happens at the caller's assignment, before the setter runs. A value outside -32768
''' to 32767 raises OverflowException there: for example, an Integer 40000 assigned to g_nListPage
''' fails before g_nListPage1 changes.
''' </summary>
Public Class OrderGlobalVars
	Inherits OrderGlobalConstants

#Region "Declare variables & constants"

	''' <summary>
	''' Dim inside a class makes each field Private, so outside code reaches it only through the
	''' matching property further down. That property's name usually drops the trailing 1, for
	''' example g_bWebshopI for g_bWebshopI1.
	''' </summary>
	Dim g_bWebshopI1 As Boolean
	Dim g_bAHeader1 As Boolean
	Dim g_bAFooter1 As Boolean
	Dim g_bAFLine1 As Boolean
	Dim g_bALLine1 As Boolean
	Dim g_bOKWeb1 As Boolean
	Dim g_bNewDQ1 As Boolean

	Dim g_bPutToBacklog1 As Boolean
	Dim g_bARModOK1 As Boolean
	Dim g_bStckModOK1 As Boolean
	Dim g_bPriceLevelOK1 As Boolean
	Dim g_bGLModOK1 As Boolean
	Dim g_bGL1ModOK1 As Boolean
	Dim g_bSpecialItem1 As Boolean
	Dim g_bAPModOK1 As Boolean


	''' <summary>
	''' The digits cross over here: g_bRoundFlag12 backs the property g_bRoundFlag, while
	''' g_bRoundFlag11 backs g_bRoundFlag1. Renaming or swapping either field must keep that
	''' pairing.
	''' </summary>
	Dim g_bRoundFlag12 As Boolean
	Dim g_bRoundFlag11 As Boolean
	''' <summary>
	''' These flags are plain independent Booleans; setting one never changes another, and all start
	''' as False.
	''' </summary>
	Dim g_bIncludeBESR1 As Boolean
	Dim g_bIncludeItemCard1 As Boolean
	Dim g_bReplaceVAT1 As Boolean

	Dim g_bDeactivateLL1 As Boolean
	Dim g_bUseStocks1 As Boolean
	Dim g_bRevenueAccount1 As Boolean

	Dim g_bRecalculateCustomer1 As Boolean

	Dim g_bVATCat1 As Boolean

	Dim g_bLast1 As Boolean
	Dim g_bCancel1 As Boolean

	Dim g_bPartialFlag1 As Boolean

	Dim g_bPrintFooterBefore1 As Boolean

	Dim g_bPrintMemoDefault1 As Boolean

	Dim g_bRecalcIncVATPrice1 As Boolean

	Dim g_bTakeAddressMemo1 As Boolean

	Dim g_bShowBacklogOUP1 As Boolean

	Dim g_bTransactionOnlyIfDeliveryNote1 As Boolean

	Dim g_bDirectlyShowOR1 As Boolean
	Dim g_bSetInfoMemo1 As Boolean

	Dim g_bShowBackOUP1 As Boolean

	Dim g_bSellPriceinFCFlag1 As Boolean


	Dim g_bSetInfo1 As Boolean


	Dim g_bItemDescription1 As Boolean

	''' <summary>
	''' Despite its s prefix this field is a Boolean, and so is its property g_sDeleteAt, so it only
	''' ever holds True or False and starts as False.
	''' </summary>
	Dim g_sDeleteAt1 As Boolean

	''' <summary>
	''' String fields without an initializer start as Nothing, not as a zero-length string. Code
	''' calling instance members such as Length on them before any assignment gets a
	''' NullReferenceException.
	''' </summary>
	Dim g_sIncomeAccount1 As String
	Dim g_sComment11 As String

	Dim g_bSalesmanNeeded1 As Boolean
	Dim g_bNoStocksTrans1 As Boolean
	Dim g_bPHP1 As Boolean
	Dim g_bEtienne1 As Boolean


	Dim g_bSalesmanControl1 As Boolean

	Dim g_bUseBranchCodes1 As Boolean

	Dim g_bDiscount21 As Boolean

	Dim g_bFSPriceA1 As Boolean
	Dim g_bFFCPriceA1 As Boolean
	''' <summary>
	''' Typed Boolean despite its n prefix; its property g_nRoundOptionA is Boolean as well, so it
	''' carries only True or False, never a numeric option.
	''' </summary>
	Dim g_nRoundOptionA1 As Boolean
	Dim g_sAText1 As String
	''' <summary>
	''' This String is separate from the Boolean g_bOKWeb1; assigning g_sOKWeb leaves g_bOKWeb
	''' untouched, and the reverse holds too.
	''' </summary>
	Dim g_sOKWeb1 As String

	''' <summary>
	''' g_sFields1 and g_sValues1 are two unrelated strings here. The class neither joins, splits
	''' nor compares them, so each keeps exactly what was last assigned through its own property.
	''' </summary>
	Dim g_sFields1 As String
	Dim g_sValues1 As String

	'String that keeps the language file
	Dim g_sFrmLngFile1 As String
	''' <summary>
	''' This field is exposed as g_sOrderRepLngFile, and the form counterpart g_sFrmLngFile1 as
	''' g_sOrderFrmLngFile. Searching for the field name alone will not find callers.
	''' </summary>
	Dim g_sRepLngFile1 As String

	Dim g_nListPage1 As Short


	Dim bDemoFlag1 As Boolean

	Dim g_sCopyPath1 As String
	Dim g_bAutomationOK1 As Boolean
	Dim g_bInvJournalOK1 As Boolean
	Dim g_bAutoStkOrdOK1 As Boolean
	Dim g_bATDOK1 As Boolean
	Dim g_bSearch1 As Boolean
	Dim g_lFormat1 As Integer

	Dim RowIndexAdr1 As Integer
	Dim g_lPrevSetNr1 As Integer
	Dim g_lCuslang1 As Integer

	Dim g_sCurrFormat1 As String
	Dim g_nStandardSalesman1 As Short
	Dim g_nStandardBranch1 As Short


	''' <summary>
	''' lblGridHeight1 is a String, while its W and H companions are Short. The three are stored
	''' separately, and none is derived from the others.
	''' </summary>
	Dim lblGridHeight1 As String
	Dim lblGridHeightW1 As Short
	Dim lblGridHeightH1 As Short

	Dim g_sKey1 As String
	Dim g_nKeyRow1 As Short

	'Keeps the Document Location
	Dim g_nLocation1 As Short

	Dim g_nListLoad1 As Short
	Dim g_nRet1 As Integer
	Dim g_lAddressNr1 As Integer

	''' <summary>
	''' Stored as Integer but exposed as Short. The setter only accepts a Short, so the stored value
	''' always lies within -32768 to 32767 and the CShort on read cannot overflow.
	''' </summary>
	Dim nPrevStatusLevel1 As Integer
	Dim g_bFromCalling1 As Boolean

	''' <summary>
	''' Long is the 64-bit type here. The current and previous page are independent fields; neither
	''' property copies one value into the other, so callers must move the old page across
	''' themselves.
	''' </summary>
	Dim m_nCurrentPage1 As Long
	Dim m_nOLDCurrentPage1 As Long

	''' <summary>
	''' The prefixes are reversed for this field and g_nDocLang below. The private fields carry g_,
	''' while the public properties bLookUpList and nDocLang do not.
	''' </summary>
	Dim g_bLookUpList As Boolean

	Dim g_nDocLang As Short

	Dim bDontCreatePDF As Boolean

	Dim bDontLoadList As Boolean
	Dim bAlternative As Boolean
	Dim sObject As String
	''' <summary>
	''' Backs the property g_bSpiri; unlike its neighbours, this field keeps the g_ prefix and the
	''' trailing 1.
	''' </summary>
	Dim g_bSpiri1 As Boolean
	Dim bNpk As Boolean

	Dim bSetupPrint As Boolean

	Dim sSummaryTitle As String
	Dim sSummaryAmount As String

	Dim bDocPrinted As Boolean

	Dim bPopUpHead As Boolean

	Dim bTransport As Boolean

	''' <summary>
	''' nIT910Comment is a Short count or code and bIT910G a separate Boolean. They are stored
	''' independently and exposed as g_nIT910Comment and g_bIT910G.
	''' </summary>
	Dim nIT910Comment As Short
	Dim bIT910G As Boolean

	''' <summary>
	''' A 64-bit Long exposed as g_nCusMDB; values beyond the Integer range are kept without loss.
	''' </summary>
	Dim nCusMDB As Long

	Dim nItemComment As Short
	Dim lPrevOrderNr As Long

	Dim bShowPOS As Boolean

	''' <summary>
	''' The date and schedule bounds are plain Strings, so nothing here parses or validates them. A
	''' from value that sorts after its to value, or text that is not a date, is stored exactly as
	''' given.
	''' </summary>
	Dim dBackDateFrom As String
	Dim dBackDateTo As String
	Dim dBackScheFrom As String
	Dim dBackScheTo As String
	''' <summary>
	''' The order-number bounds are Long, unlike the String date bounds above. A caller assigning a
	''' numeric string to them relies on the implicit conversion that Option Strict Off allows,
	''' which throws InvalidCastException for non-numeric text.
	''' </summary>
	Dim dBackOrderFrom As Long
	Dim dBackOrderTo As Long

	''' <summary>
	''' The customer number is a Long while the item number is a String, so item numbers may keep
	''' leading zeros or letters that a numeric type would drop or reject.
	''' </summary>
	Dim dBackCusnum As Long
	Dim dBackItemNr As String
	Dim sBackComment1 As String
	Dim bShowOrderMemo As Boolean
#End Region

#Region "End Init"

	''' <summary>
	''' Inside Get, assigning to the property name sets the return value rather than calling the
	''' setter recursively. The same pattern repeats in every getter below.
	''' </summary>
	Public Property g_bShowOrderMemo As Boolean
		Get
			g_bShowOrderMemo = bShowOrderMemo
		End Get
		Set(ByVal Value As Boolean)
			bShowOrderMemo = Value
		End Set
	End Property

	Public Property g_sBackComment1 As String
		Get
			g_sBackComment1 = sBackComment1
		End Get
		Set(ByVal Value As String)
			sBackComment1 = Value
		End Set
	End Property

	''' <summary>
	''' Returns the String item number unchanged; Nothing comes back if it was never set.
	''' </summary>
	Public Property g_dBackItemNr() As String
		Get
			g_dBackItemNr = dBackItemNr
		End Get
		Set(ByVal Value As String)
			dBackItemNr = Value
		End Set
	End Property

	''' <summary>
	''' Backed by the Long dBackCusnum, so a caller holding an Integer widens implicitly with no
	''' loss.
	''' </summary>
	Public Property g_dBackCusnum As Long
		Get
			g_dBackCusnum = dBackCusnum
		End Get
		Set(ByVal Value As Long)
			dBackCusnum = Value
		End Set
	End Property

	Public Property g_dBackOrderTo As Long
		Get
			g_dBackOrderTo = dBackOrderTo
		End Get
		Set(ByVal Value As Long)
			dBackOrderTo = Value
		End Set
	End Property

	Public Property g_dBackOrderFrom As Long
		Get
			g_dBackOrderFrom = dBackOrderFrom
		End Get
		Set(ByVal Value As Long)
			dBackOrderFrom = Value
		End Set
	End Property

	''' <summary>
	''' Schedule bounds pass straight through as text, like the date bounds; the getter does no
	''' formatting or trimming.
	''' </summary>
	Public Property g_dBackScheTo() As String
		Get
			g_dBackScheTo = dBackScheTo
		End Get
		Set(ByVal Value As String)
			dBackScheTo = Value
		End Set
	End Property

	Public Property g_dBackScheFrom() As String
		Get
			g_dBackScheFrom = dBackScheFrom
		End Get
		Set(ByVal Value As String)
			dBackScheFrom = Value
		End Set
	End Property

	Public Property g_dBackDateTo() As String
		Get
			g_dBackDateTo = dBackDateTo
		End Get
		Set(ByVal Value As String)
			dBackDateTo = Value
		End Set
	End Property

	Public Property g_dBackDateFrom() As String
		Get
			g_dBackDateFrom = dBackDateFrom
		End Get
		Set(ByVal Value As String)
			dBackDateFrom = Value
		End Set
	End Property

	Public Property g_bShowPOS() As Boolean
		Get
			g_bShowPOS = bShowPOS
		End Get
		Set(ByVal Value As Boolean)
			bShowPOS = Value
		End Set
	End Property

	Public Property g_lPrevOrderNr() As Long
		Get
			g_lPrevOrderNr = lPrevOrderNr
		End Get
		Set(ByVal Value As Long)
			lPrevOrderNr = Value
		End Set
	End Property

	Public Property g_nItemComment() As Short
		Get
			g_nItemComment = nItemComment
		End Get
		Set(ByVal Value As Short)
			nItemComment = Value
		End Set
	End Property

	Public Property g_nCusMDB() As Long
		Get
			g_nCusMDB = nCusMDB
		End Get
		Set(ByVal Value As Long)
			nCusMDB = Value
		End Set
	End Property

	Public Property g_bIT910G() As Boolean
		Get
			g_bIT910G = bIT910G
		End Get
		Set(ByVal Value As Boolean)
			bIT910G = Value
		End Set
	End Property

	Public Property g_nIT910Comment() As Short
		Get
			g_nIT910Comment = nIT910Comment
		End Get
		Set(ByVal Value As Short)
			nIT910Comment = Value
		End Set
	End Property

	Public Property g_bTransport() As Boolean
		Get
			g_bTransport = bTransport
		End Get
		Set(ByVal Value As Boolean)
			bTransport = Value
		End Set
	End Property

	Public Property g_bPopUpHead() As Boolean
		Get
			g_bPopUpHead = bPopUpHead
		End Get
		Set(ByVal Value As Boolean)
			bPopUpHead = Value
		End Set
	End Property

	Public Property g_bDocPrinted() As Boolean
		Get
			g_bDocPrinted = bDocPrinted
		End Get
		Set(ByVal Value As Boolean)
			bDocPrinted = Value
		End Set
	End Property

	Public Property g_sSummaryAmount() As String
		Get
			g_sSummaryAmount = sSummaryAmount
		End Get
		Set(ByVal Value As String)
			sSummaryAmount = Value
		End Set
	End Property

	Public Property g_sSummaryTitle() As String
		Get
			g_sSummaryTitle = sSummaryTitle
		End Get
		Set(ByVal Value As String)
			sSummaryTitle = Value
		End Set
	End Property

	Public Property g_bSetupPrint() As Boolean
		Get
			g_bSetupPrint = bSetupPrint
		End Get
		Set(ByVal Value As Boolean)
			bSetupPrint = Value
		End Set
	End Property

	Public Property g_bNpk() As Boolean
		Get
			g_bNpk = bNpk
		End Get
		Set(ByVal Value As Boolean)
			bNpk = Value
		End Set
	End Property

	''' <summary>
	''' Reads and writes g_bSpiri1, the only field in this block whose backing name keeps the g_
	''' prefix and trailing 1.
	''' </summary>
	Public Property g_bSpiri() As Boolean
		Get
			g_bSpiri = g_bSpiri1
		End Get
		Set(ByVal Value As Boolean)
			g_bSpiri1 = Value
		End Set
	End Property

	Public Property g_sObject() As String
		Get
			g_sObject = sObject
		End Get
		Set(ByVal Value As String)
			sObject = Value
		End Set
	End Property

	Public Property g_bAlternative() As Boolean
		Get
			g_bAlternative = bAlternative
		End Get
		Set(ByVal Value As Boolean)
			bAlternative = Value
		End Set
	End Property

	Public Property g_bDontLoadList() As Boolean
		Get
			g_bDontLoadList = bDontLoadList
		End Get
		Set(ByVal Value As Boolean)
			bDontLoadList = Value
		End Set
	End Property

	Public Property g_bDontCreatePDF() As Boolean
		Get
			g_bDontCreatePDF = bDontCreatePDF
		End Get
		Set(ByVal Value As Boolean)
			bDontCreatePDF = Value
		End Set
	End Property

	''' <summary>
	''' The public name lacks the g_ that its private field g_nDocLang carries; both name the same
	''' Short.
	''' </summary>
	Public Property nDocLang() As Short
		Get
			nDocLang = g_nDocLang
		End Get
		Set(ByVal Value As Short)
			g_nDocLang = Value
		End Set
	End Property

	''' <summary>
	''' Backed by the private g_bLookUpList; the property is the only way outside code can change
	''' it.
	''' </summary>
	Public Property bLookUpList() As Boolean
		Get
			bLookUpList = g_bLookUpList
		End Get
		Set(ByVal Value As Boolean)
			g_bLookUpList = Value
		End Set
	End Property

	'Used for DocView pagination
	Public Property m_nOLDCurrentPage() As Long
		Get
			m_nOLDCurrentPage = m_nOLDCurrentPage1
		End Get
		Set(ByVal Value As Long)
			m_nOLDCurrentPage1 = Value
		End Set
	End Property

	Public Property m_nCurrentPage() As Long
		Get
			m_nCurrentPage = m_nCurrentPage1
		End Get
		Set(ByVal Value As Long)
			m_nCurrentPage1 = Value
		End Set
	End Property

	Public Property g_bFromCalling() As Boolean
		Get
			g_bFromCalling = g_bFromCalling1
		End Get
		Set(ByVal Value As Boolean)
			g_bFromCalling1 = Value
		End Set
	End Property

	''' <summary>
	''' Worked case: setting 5 stores the Integer 5 in nPrevStatusLevel1, and reading applies
	''' CShort(5) to return the Short 5. The round trip is lossless for every Short input.
	''' </summary>
	Public Property nPrevStatusLevel() As Short
		Get
			nPrevStatusLevel = CShort(nPrevStatusLevel1)
		End Get
		Set(ByVal Value As Short)
			nPrevStatusLevel1 = Value
		End Set
	End Property

	Public Property g_lAddressNr() As Integer
		Get
			g_lAddressNr = g_lAddressNr1
		End Get
		Set(ByVal Value As Integer)
			g_lAddressNr1 = Value
		End Set
	End Property

	Public Property g_nRet() As Integer
		Get
			g_nRet = g_nRet1
		End Get
		Set(ByVal Value As Integer)
			g_nRet1 = Value
		End Set
	End Property

	Public Property g_nListLoad() As Short
		Get
			g_nListLoad = g_nListLoad1
		End Get
		Set(ByVal Value As Short)
			g_nListLoad1 = Value
		End Set
	End Property

	Public Property g_nLocation() As Short
		Get
			g_nLocation = g_nLocation1
		End Get
		Set(ByVal Value As Short)
			g_nLocation1 = Value
		End Set
	End Property

	Public Property g_nKeyRow() As Short
		Get
			g_nKeyRow = g_nKeyRow1
		End Get
		Set(ByVal Value As Short)
			g_nKeyRow1 = Value
		End Set
	End Property

	Public Property g_sKey() As String
		Get
			g_sKey = g_sKey1
		End Get
		Set(ByVal Value As String)
			g_sKey1 = Value
		End Set
	End Property

	Public Property lblGridHeightH() As Short
		Get
			lblGridHeightH = lblGridHeightH1
		End Get
		Set(ByVal Value As Short)
			lblGridHeightH1 = Value
		End Set
	End Property

	Public Property lblGridHeightW() As Short
		Get
			lblGridHeightW = lblGridHeightW1
		End Get
		Set(ByVal Value As Short)
			lblGridHeightW1 = Value
		End Set
	End Property

	''' <summary>
	''' Unlike its width and height companions, this property is a String; any numeric use needs a
	''' conversion at the caller.
	''' </summary>
	Public Property lblGridHeight() As String
		Get
			lblGridHeight = lblGridHeight1
		End Get
		Set(ByVal Value As String)
			lblGridHeight1 = Value
		End Set
	End Property

	Public Property g_nStandardBranch() As Short
		Get
			g_nStandardBranch = g_nStandardBranch1
		End Get
		Set(ByVal Value As Short)
			g_nStandardBranch1 = Value
		End Set
	End Property

	Public Property g_nStandardSalesman() As Short
		Get
			g_nStandardSalesman = g_nStandardSalesman1
		End Get
		Set(ByVal Value As Short)
			g_nStandardSalesman1 = Value
		End Set
	End Property

	Public Property g_sCurrFormat() As String
		Get
			g_sCurrFormat = g_sCurrFormat1
		End Get
		Set(ByVal Value As String)
			g_sCurrFormat1 = Value
		End Set
	End Property

	Public Property g_lCuslang() As Integer
		Get
			g_lCuslang = g_lCuslang1
		End Get
		Set(ByVal Value As Integer)
			g_lCuslang1 = Value
		End Set
	End Property

	Public Property g_lPrevSetNr() As Integer
		Get
			g_lPrevSetNr = g_lPrevSetNr1
		End Get
		Set(ByVal Value As Integer)
			g_lPrevSetNr1 = Value
		End Set
	End Property

	Public Property RowIndexAdr() As Integer
		Get
			RowIndexAdr = RowIndexAdr1
		End Get
		Set(ByVal Value As Integer)
			RowIndexAdr1 = Value
		End Set
	End Property

	Public Property g_lFormat() As Integer
		Get
			g_lFormat = g_lFormat1
		End Get
		Set(ByVal Value As Integer)
			g_lFormat1 = Value
		End Set
	End Property

	Public Property g_bSearch() As Boolean
		Get
			g_bSearch = g_bSearch1
		End Get
		Set(ByVal Value As Boolean)
			g_bSearch1 = Value
		End Set
	End Property

	Public Property g_bATDOK() As Boolean
		Get
			g_bATDOK = g_bATDOK1
		End Get
		Set(ByVal Value As Boolean)
			g_bATDOK1 = Value
		End Set
	End Property

	Public Property g_bAutoStkOrdOK() As Boolean
		Get
			g_bAutoStkOrdOK = g_bAutoStkOrdOK1
		End Get
		Set(ByVal Value As Boolean)
			g_bAutoStkOrdOK1 = Value
		End Set
	End Property

	Public Property g_bInvJournalOK() As Boolean
		Get
			g_bInvJournalOK = g_bInvJournalOK1
		End Get
		Set(ByVal Value As Boolean)
			g_bInvJournalOK1 = Value
		End Set
	End Property

	'Flag which determines if Automation of Orderentry is active or not
	Public Property g_bAutomationOK() As Boolean
		Get
			g_bAutomationOK = g_bAutomationOK1
		End Get
		Set(ByVal Value As Boolean)
			g_bAutomationOK1 = Value
		End Set
	End Property

	'Variable used for distinguishing between demo with notes and 'normal' mode
	Public Property bDemoFlag() As Boolean
		Get
			bDemoFlag = bDemoFlag1
		End Get
		Set(ByVal Value As Boolean)
			bDemoFlag1 = Value
		End Set
	End Property

	Public Property g_sCopyPath() As String
		Get
			g_sCopyPath = g_sCopyPath1
		End Get
		Set(ByVal Value As String)
			g_sCopyPath1 = Value
		End Set
	End Property

	Public Property g_nListPage() As Short
		Get
			g_nListPage = g_nListPage1
		End Get
		Set(ByVal Value As Short)
			g_nListPage1 = Value
		End Set
	End Property

	''' <summary>
	''' Exposes the field g_sFrmLngFile1 under a longer public name; the paired report file goes
	''' through g_sOrderRepLngFile.
	''' </summary>
	Public Property g_sOrderFrmLngFile() As String
		Get
			g_sOrderFrmLngFile = g_sFrmLngFile1
		End Get
		Set(ByVal Value As String)
			g_sFrmLngFile1 = Value
		End Set
	End Property

	Public Property g_sOrderRepLngFile() As String
		Get
			g_sOrderRepLngFile = g_sRepLngFile1
		End Get
		Set(ByVal Value As String)
			g_sRepLngFile1 = Value
		End Set
	End Property

	Public Property g_sFields() As String
		Get
			g_sFields = g_sFields1
		End Get
		Set(ByVal Value As String)
			g_sFields1 = Value
		End Set
	End Property

	Public Property g_sValues() As String
		Get
			g_sValues = g_sValues1
		End Get
		Set(ByVal Value As String)
			g_sValues1 = Value
		End Set
	End Property

	Public Property g_sOKWeb() As String
		Get
			g_sOKWeb = g_sOKWeb1
		End Get
		Set(ByVal Value As String)
			g_sOKWeb1 = Value
		End Set
	End Property

	Public Property g_sAText() As String
		Get
			g_sAText = g_sAText1
		End Get
		Set(ByVal Value As String)
			g_sAText1 = Value
		End Set
	End Property

	''' <summary>
	''' Returns a Boolean despite the n prefix, so a caller expecting a numeric option gets only
	''' True or False; under Option Strict Off, True converts to -1 when assigned to a number.
	''' </summary>
	Public Property g_nRoundOptionA() As Boolean
		Get
			g_nRoundOptionA = g_nRoundOptionA1
		End Get
		Set(ByVal Value As Boolean)
			g_nRoundOptionA1 = Value
		End Set
	End Property

	Public Property g_bFFCPriceA() As Boolean
		Get
			g_bFFCPriceA = g_bFFCPriceA1
		End Get
		Set(ByVal Value As Boolean)
			g_bFFCPriceA1 = Value
		End Set
	End Property

	Public Property g_bFSPriceA() As Boolean
		Get
			g_bFSPriceA = g_bFSPriceA1
		End Get
		Set(ByVal Value As Boolean)
			g_bFSPriceA1 = Value
		End Set
	End Property

	Public Property g_bDiscount2() As Boolean
		Get
			g_bDiscount2 = g_bDiscount21
		End Get
		Set(ByVal Value As Boolean)
			g_bDiscount21 = Value
		End Set
	End Property

	Public Property g_bUseBranchCodes() As Boolean
		Get
			g_bUseBranchCodes = g_bUseBranchCodes1
		End Get
		Set(ByVal Value As Boolean)
			g_bUseBranchCodes1 = Value
		End Set
	End Property

	Public Property g_bSalesmanControl() As Boolean
		Get
			g_bSalesmanControl = g_bSalesmanControl1
		End Get
		Set(ByVal Value As Boolean)
			g_bSalesmanControl1 = Value
		End Set
	End Property

	Public Property g_bEtienne() As Boolean
		Get
			g_bEtienne = g_bEtienne1
		End Get
		Set(ByVal Value As Boolean)
			g_bEtienne1 = Value
		End Set
	End Property

	Public Property g_bPHP() As Boolean
		Get
			g_bPHP = g_bPHP1
		End Get
		Set(ByVal Value As Boolean)
			g_bPHP1 = Value
		End Set
	End Property

	Public Property g_bNoStocksTrans() As Boolean
		Get
			g_bNoStocksTrans = g_bNoStocksTrans1
		End Get
		Set(ByVal Value As Boolean)
			g_bNoStocksTrans1 = Value
		End Set
	End Property

	Public Property g_bSalesmanNeeded() As Boolean
		Get
			g_bSalesmanNeeded = g_bSalesmanNeeded1
		End Get
		Set(ByVal Value As Boolean)
			g_bSalesmanNeeded1 = Value
		End Set
	End Property

	Public Property g_sComment1() As String
		Get
			g_sComment1 = g_sComment11
		End Get
		Set(ByVal Value As String)
			g_sComment11 = Value
		End Set
	End Property

	Public Property g_sIncomeAccount() As String
		Get
			g_sIncomeAccount = g_sIncomeAccount1
		End Get
		Set(ByVal Value As String)
			g_sIncomeAccount1 = Value
		End Set
	End Property

	''' <summary>
	''' Boolean despite the s prefix; assigning a string such as "True" works only through the
	''' implicit conversion that Option Strict Off permits, and other text throws
	''' InvalidCastException.
	''' </summary>
	Public Property g_sDeleteAt() As Boolean
		Get
			g_sDeleteAt = g_sDeleteAt1
		End Get
		Set(ByVal Value As Boolean)
			g_sDeleteAt1 = Value
		End Set
	End Property

	Public Property g_bItemDescription() As Boolean
		Get
			g_bItemDescription = g_bItemDescription1
		End Get
		Set(ByVal Value As Boolean)
			g_bItemDescription1 = Value
		End Set
	End Property

	Public Property g_bSetInfo() As Boolean
		Get
			g_bSetInfo = g_bSetInfo1
		End Get
		Set(ByVal Value As Boolean)
			g_bSetInfo1 = Value
		End Set
	End Property


	Public Property g_bSellPriceinFCFlag() As Boolean
		Get
			g_bSellPriceinFCFlag = g_bSellPriceinFCFlag1
		End Get
		Set(ByVal Value As Boolean)
			g_bSellPriceinFCFlag1 = Value
		End Set
	End Property
	''' <summary>
	''' g_bShowBackOUP and g_bShowBacklogOUP further down are two separate flags with separate
	''' fields; setting one does not set the other.
	''' </summary>
	Public Property g_bShowBackOUP() As Boolean
		Get
			g_bShowBackOUP = g_bShowBackOUP1
		End Get
		Set(ByVal Value As Boolean)
			g_bShowBackOUP1 = Value
		End Set
	End Property

	Public Property g_bSetInfoMemo() As Boolean
		Get
			g_bSetInfoMemo = g_bSetInfoMemo1
		End Get
		Set(ByVal Value As Boolean)
			g_bSetInfoMemo1 = Value
		End Set
	End Property

	Public Property g_bDirectlyShowOR() As Boolean
		Get
			g_bDirectlyShowOR = g_bDirectlyShowOR1
		End Get
		Set(ByVal Value As Boolean)
			g_bDirectlyShowOR1 = Value
		End Set
	End Property

	Public Property g_bTransactionOnlyIfDeliveryNote() As Boolean
		Get
			g_bTransactionOnlyIfDeliveryNote = g_bTransactionOnlyIfDeliveryNote1
		End Get
		Set(ByVal Value As Boolean)
			g_bTransactionOnlyIfDeliveryNote1 = Value
		End Set
	End Property

	''' <summary>
	''' Independent of g_bShowBackOUP above, despite the similar name.
	''' </summary>
	Public Property g_bShowBacklogOUP() As Boolean
		Get
			g_bShowBacklogOUP = g_bShowBacklogOUP1
		End Get
		Set(ByVal Value As Boolean)
			g_bShowBacklogOUP1 = Value
		End Set
	End Property

	Public Property g_bTakeAddressMemo() As Boolean
		Get
			g_bTakeAddressMemo = g_bTakeAddressMemo1
		End Get
		Set(ByVal Value As Boolean)
			g_bTakeAddressMemo1 = Value
		End Set
	End Property

	Public Property g_bRecalcIncVATPrice() As Boolean
		Get
			g_bRecalcIncVATPrice = g_bRecalcIncVATPrice1
		End Get
		Set(ByVal Value As Boolean)
			g_bRecalcIncVATPrice1 = Value
		End Set
	End Property

	Public Property g_bPrintMemoDefault() As Boolean
		Get
			g_bPrintMemoDefault = g_bPrintMemoDefault1
		End Get
		Set(ByVal Value As Boolean)
			g_bPrintMemoDefault1 = Value
		End Set
	End Property

	Public Property g_bPrintFooterBefore() As Boolean
		Get
			g_bPrintFooterBefore = g_bPrintFooterBefore1
		End Get
		Set(ByVal Value As Boolean)
			g_bPrintFooterBefore1 = Value
		End Set
	End Property

	Public Property g_bPartialFlag() As Boolean
		Get
			g_bPartialFlag = g_bPartialFlag1
		End Get
		Set(ByVal Value As Boolean)
			g_bPartialFlag1 = Value
		End Set
	End Property

	''' <summary>
	''' Plain flag with no reset logic: once set to True it stays True on this instance until a
	''' caller writes False.
	''' </summary>
	Public Property g_bCancel() As Boolean
		Get
			g_bCancel = g_bCancel1
		End Get
		Set(ByVal Value As Boolean)
			g_bCancel1 = Value
		End Set
	End Property

	Public Property g_bLast() As Boolean
		Get
			g_bLast = g_bLast1
		End Get
		Set(ByVal Value As Boolean)
			g_bLast1 = Value
		End Set
	End Property

	Public Property g_bVATCat() As Boolean
		Get
			g_bVATCat = g_bVATCat1
		End Get
		Set(ByVal Value As Boolean)
			g_bVATCat1 = Value
		End Set
	End Property

	Public Property g_bRecalculateCustomer() As Boolean
		Get
			g_bRecalculateCustomer = g_bRecalculateCustomer1
		End Get
		Set(ByVal Value As Boolean)
			g_bRecalculateCustomer1 = Value
		End Set
	End Property

	Public Property g_bRevenueAccount() As Boolean
		Get
			g_bRevenueAccount = g_bRevenueAccount1
		End Get
		Set(ByVal Value As Boolean)
			g_bRevenueAccount1 = Value
		End Set
	End Property

	Public Property g_bUseStocks() As Boolean
		Get
			g_bUseStocks = g_bUseStocks1
		End Get
		Set(ByVal Value As Boolean)
			g_bUseStocks1 = Value
		End Set
	End Property


	Public Property g_bDeactivateLL() As Boolean
		Get
			g_bDeactivateLL = g_bDeactivateLL1
		End Get
		Set(ByVal Value As Boolean)
			g_bDeactivateLL1 = Value
		End Set
	End Property

	Public Property g_bReplaceVAT() As Boolean
		Get
			g_bReplaceVAT = g_bReplaceVAT1
		End Get
		Set(ByVal Value As Boolean)
			g_bReplaceVAT1 = Value
		End Set
	End Property

	Public Property g_bIncludeItemCard() As Boolean
		Get
			g_bIncludeItemCard = g_bIncludeItemCard1
		End Get
		Set(ByVal Value As Boolean)
			g_bIncludeItemCard1 = Value
		End Set
	End Property

	Public Property g_bIncludeBESR() As Boolean
		Get
			g_bIncludeBESR = g_bIncludeBESR1
		End Get
		Set(ByVal Value As Boolean)
			g_bIncludeBESR1 = Value
		End Set
	End Property


	''' <summary>
	''' Backed by g_bRoundFlag11, not by a field named g_bRoundFlag1; this is the crossover noted at
	''' the field declarations.
	''' </summary>
	Public Property g_bRoundFlag1() As Boolean
		Get
			g_bRoundFlag1 = g_bRoundFlag11
		End Get
		Set(ByVal Value As Boolean)
			g_bRoundFlag11 = Value
		End Set
	End Property

	''' <summary>
	''' Backed by g_bRoundFlag12, so the property without a digit maps to the field ending in 12.
	''' </summary>
	Public Property g_bRoundFlag() As Boolean
		Get
			g_bRoundFlag = g_bRoundFlag12
		End Get
		Set(ByVal Value As Boolean)
			g_bRoundFlag12 = Value
		End Set
	End Property

	Public Property g_bAPModOK() As Boolean
		Get
			g_bAPModOK = g_bAPModOK1
		End Get
		Set(ByVal Value As Boolean)
			g_bAPModOK1 = Value
		End Set
	End Property

	Public Property g_bSpecialItem() As Boolean
		Get
			g_bSpecialItem = g_bSpecialItem1
		End Get
		Set(ByVal Value As Boolean)
			g_bSpecialItem1 = Value
		End Set
	End Property

	''' <summary>
	''' g_bGL1ModOK and g_bGLModOK below are distinct flags with distinct fields, and each is
	''' written only through its own property.
	''' </summary>
	Public Property g_bGL1ModOK() As Boolean
		Get
			g_bGL1ModOK = g_bGL1ModOK1
		End Get
		Set(ByVal Value As Boolean)
			g_bGL1ModOK1 = Value
		End Set
	End Property

	Public Property g_bGLModOK() As Boolean
		Get
			g_bGLModOK = g_bGLModOK1
		End Get
		Set(ByVal Value As Boolean)
			g_bGLModOK1 = Value
		End Set
	End Property


	Public Property g_bPriceLevelOK() As Boolean
		Get
			g_bPriceLevelOK = g_bPriceLevelOK1
		End Get
		Set(ByVal Value As Boolean)
			g_bPriceLevelOK1 = Value
		End Set
	End Property

	Public Property g_bStckModOK() As Boolean
		Get
			g_bStckModOK = g_bStckModOK1
		End Get
		Set(ByVal Value As Boolean)
			g_bStckModOK1 = Value
		End Set
	End Property

	Public Property g_bARModOK() As Boolean
		Get
			g_bARModOK = g_bARModOK1
		End Get
		Set(ByVal Value As Boolean)
			g_bARModOK1 = Value
		End Set
	End Property

	'Included as the material to put to backorder
	Public Property g_bPutToBacklog() As Boolean
		Get
			g_bPutToBacklog = g_bPutToBacklog1
		End Get
		Set(ByVal Value As Boolean)
			g_bPutToBacklog1 = Value
		End Set
	End Property


	'Flag which determines if a new debit qualification was issued for an order
	'in maintain
	Public Property g_bNewDQ() As Boolean
		Get
			g_bNewDQ = g_bNewDQ1
		End Get
		Set(ByVal Value As Boolean)
			g_bNewDQ1 = Value
		End Set
	End Property

	''' <summary>
	''' This Boolean shares its stem with the String property g_sOKWeb, but the two use separate
	''' fields, so neither mirrors the other.
	''' </summary>
	Public Property g_bOKWeb() As Boolean
		Get
			g_bOKWeb = g_bOKWeb1
		End Get
		Set(ByVal Value As Boolean)
			g_bOKWeb1 = Value
		End Set
	End Property

	''' <summary>
	''' This flag and the three A-prefixed ones below it (first line, footer, header) are four
	''' independent Booleans with no ordering or dependency enforced here.
	''' </summary>
	Public Property g_bALLine() As Boolean
		Get
			g_bALLine = g_bALLine1
		End Get
		Set(ByVal Value As Boolean)
			g_bALLine1 = Value
		End Set
	End Property

	Public Property g_bAFLine() As Boolean
		Get
			g_bAFLine = g_bAFLine1
		End Get
		Set(ByVal Value As Boolean)
			g_bAFLine1 = Value
		End Set
	End Property

	Public Property g_bAFooter() As Boolean
		Get
			g_bAFooter = g_bAFooter1
		End Get
		Set(ByVal Value As Boolean)
			g_bAFooter1 = Value
		End Set
	End Property

	Public Property g_bAHeader() As Boolean
		Get
			g_bAHeader = g_bAHeader1
		End Get
		Set(ByVal Value As Boolean)
			g_bAHeader1 = Value
		End Set
	End Property


	''' <summary>
	''' Last flag of the set; like the rest, it starts False on each new instance and changes only
	''' through this setter.
	''' </summary>
	Public Property g_bWebshopI() As Boolean
		Get
			g_bWebshopI = g_bWebshopI1
		End Get
		Set(ByVal Value As Boolean)
			g_bWebshopI1 = Value
		End Set
	End Property

#End Region

End Class
