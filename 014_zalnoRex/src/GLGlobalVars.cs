/*
 * Stores mutable session settings and does nothing else. Each public property reads and writes one
 * private field whose name is the property name plus a trailing 1, with no checks, conversion or
 * change notification. Nothing is initialised here, so until a caller assigns them the bools read
 * false, the ints 0, the DateTimes default(DateTime) and the strings null. Any rule about which
 * values belong together is left to the callers.
 */
using System;

namespace zalnoRex
{
	/// <summary>
	/// Session-wide state of the general ledger (fiscal years, filters, temporary tables, language
	/// files). It inherits GLGlobalConstants, so one instance gives access to both.
	/// </summary>
	public class GLGlobalVars : GLGlobalConstants
	{
		/// <summary>
		/// The fields follow the same order as the properties, and each one backs exactly one
		/// property. Reading a field here or through its property gives the same value.
		/// </summary>
		private bool bFCFlag1;
		private bool g_bAddRecord1;
		/// <summary>
		/// The trailing 1 is only a suffix and not an index: g_bAddRecord21 backs g_bAddRecord2 and
		/// is not a second copy of g_bAddRecord.
		/// </summary>
		private bool g_bAddRecord21;
		private bool g_bErrFileOK1;
		private bool g_bFilterFlag1;
		private bool g_bRoundVAT1;
		private bool g_bShowBook1;
		private bool g_bShowFilter1;
		private bool g_bStandardLogin1;
		private bool g_bTelvania1;
		private bool g_bVATonPaymentFlag1;
		private bool g_RecFilter1;
		/// <summary>
		/// This holds a bool even though its name has the n of the int fields below, so it can only
		/// be true or false.
		/// </summary>
		private bool g_nActYearCurrent1;
		/// <summary>
		/// DateTime is a value type, so these four fields can never be null. Until they are
		/// assigned they equal DateTime.MinValue, and callers can test for that value.
		/// </summary>
		private DateTime g_dActCalStart1;
		private DateTime g_dActCalEnd1;
		private DateTime g_dPrevCalStart1;
		private DateTime g_dPrevCalEnd1;
		private int g_nActPeriods1;
		private int g_nActLocked1;
		private int g_nPrevPeriods1;
		private int g_nPrevLocked1;
		private int g_nFilterMode1;
		private int nApplyMode1;
		/// <summary>
		/// The year fields hold strings, not numbers, so any arithmetic on them needs a parse
		/// first.
		/// </summary>
		private string g_sActYear1;
		private string g_sPrevYear1;
		private string g_sPrevPrevYear1;
		private string g_sGLFrmLngFile1;
		private string g_sGLRepLngFile1;
		/// <summary>
		/// The SQL filter and sort text are stored exactly as given and returned unchanged. This
		/// class does not build, trim or check them.
		/// </summary>
		private string g_sSQLFilter1;
		private string g_sSQLSort1;
		private string g_sTempName1;
		/// <summary>
		/// g_sTempTable01 backs g_sTempTable0 and g_sTempTable11 backs g_sTempTable1. Keep them
		/// apart when editing, because they are easy to swap.
		/// </summary>
		private string g_sTempTable01;
		private string g_sTempTable11;
		private string g_sTempTable21;
		private string g_sTempTableVAT1;
		private string g_sTempTableVATCodes1;
		private string g_sBookTemplate1;
		private string g_sCompanyCatalog1;
		private string g_sCpyNameTemp1;
		private string g_sTSB1;
		private string SetupMode1;

		public bool bFCFlag
		{
			get { return bFCFlag1; }
			set { bFCFlag1 = value; }
		}
		public bool g_bAddRecord
		{
			get { return g_bAddRecord1; }
			set { g_bAddRecord1 = value; }
		}
		public bool g_bAddRecord2
		{
			get { return g_bAddRecord21; }
			set { g_bAddRecord21 = value; }
		}
		public bool g_bErrFileOK
		{
			get { return g_bErrFileOK1; }
			set { g_bErrFileOK1 = value; }
		}
		public bool g_bFilterFlag
		{
			get { return g_bFilterFlag1; }
			set { g_bFilterFlag1 = value; }
		}
		public bool g_bRoundVAT
		{
			get { return g_bRoundVAT1; }
			set { g_bRoundVAT1 = value; }
		}
		public bool g_bShowBook
		{
			get { return g_bShowBook1; }
			set { g_bShowBook1 = value; }
		}
		public bool g_bShowFilter
		{
			get { return g_bShowFilter1; }
			set { g_bShowFilter1 = value; }
		}
		public bool g_bStandardLogin
		{
			get { return g_bStandardLogin1; }
			set { g_bStandardLogin1 = value; }
		}
		public bool g_bTelvania
		{
			get { return g_bTelvania1; }
			set { g_bTelvania1 = value; }
		}
		public bool g_bVATonPaymentFlag
		{
			get { return g_bVATonPaymentFlag1; }
			set { g_bVATonPaymentFlag1 = value; }
		}
		public bool g_RecFilter
		{
			get { return g_RecFilter1; }
			set { g_RecFilter1 = value; }
		}
		/// <summary>
		/// Like every other property here it is a plain pass-through, so assigning it has no effect
		/// on the other year fields.
		/// </summary>
		public bool g_nActYearCurrent
		{
			get { return g_nActYearCurrent1; }
			set { g_nActYearCurrent1 = value; }
		}
		public DateTime g_dActCalStart
		{
			get { return g_dActCalStart1; }
			set { g_dActCalStart1 = value; }
		}
		public DateTime g_dActCalEnd
		{
			get { return g_dActCalEnd1; }
			set { g_dActCalEnd1 = value; }
		}
		public DateTime g_dPrevCalStart
		{
			get { return g_dPrevCalStart1; }
			set { g_dPrevCalStart1 = value; }
		}
		public DateTime g_dPrevCalEnd
		{
			get { return g_dPrevCalEnd1; }
			set { g_dPrevCalEnd1 = value; }
		}
		public int g_nActPeriods
		{
			get { return g_nActPeriods1; }
			set { g_nActPeriods1 = value; }
		}
		public int g_nActLocked
		{
			get { return g_nActLocked1; }
			set { g_nActLocked1 = value; }
		}
		public int g_nPrevPeriods
		{
			get { return g_nPrevPeriods1; }
			set { g_nPrevPeriods1 = value; }
		}
		public int g_nPrevLocked
		{
			get { return g_nPrevLocked1; }
			set { g_nPrevLocked1 = value; }
		}
		public int g_nFilterMode
		{
			get { return g_nFilterMode1; }
			set { g_nFilterMode1 = value; }
		}
		public int nApplyMode
		{
			get { return nApplyMode1; }
			set { nApplyMode1 = value; }
		}
		public string g_sActYear
		{
			get { return g_sActYear1; }
			set { g_sActYear1 = value; }
		}
		public string g_sPrevYear
		{
			get { return g_sPrevYear1; }
			set { g_sPrevYear1 = value; }
		}
		public string g_sPrevPrevYear
		{
			get { return g_sPrevPrevYear1; }
			set { g_sPrevPrevYear1 = value; }
		}
		public string g_sGLFrmLngFile
		{
			get { return g_sGLFrmLngFile1; }
			set { g_sGLFrmLngFile1 = value; }
		}
		public string g_sGLRepLngFile
		{
			get { return g_sGLRepLngFile1; }
			set { g_sGLRepLngFile1 = value; }
		}
		public string g_sSQLFilter
		{
			get { return g_sSQLFilter1; }
			set { g_sSQLFilter1 = value; }
		}
		public string g_sSQLSort
		{
			get { return g_sSQLSort1; }
			set { g_sSQLSort1 = value; }
		}
		public string g_sTempName
		{
			get { return g_sTempName1; }
			set { g_sTempName1 = value; }
		}
		public string g_sTempTable0
		{
			get { return g_sTempTable01; }
			set { g_sTempTable01 = value; }
		}
		public string g_sTempTable1
		{
			get { return g_sTempTable11; }
			set { g_sTempTable11 = value; }
		}
		public string g_sTempTable2
		{
			get { return g_sTempTable21; }
			set { g_sTempTable21 = value; }
		}
		public string g_sTempTableVAT
		{
			get { return g_sTempTableVAT1; }
			set { g_sTempTableVAT1 = value; }
		}
		public string g_sTempTableVATCodes
		{
			get { return g_sTempTableVATCodes1; }
			set { g_sTempTableVATCodes1 = value; }
		}
		public string g_sBookTemplate
		{
			get { return g_sBookTemplate1; }
			set { g_sBookTemplate1 = value; }
		}
		public string g_sCompanyCatalog
		{
			get { return g_sCompanyCatalog1; }
			set { g_sCompanyCatalog1 = value; }
		}
		public string g_sCpyNameTemp
		{
			get { return g_sCpyNameTemp1; }
			set { g_sCpyNameTemp1 = value; }
		}
		public string g_sTSB
		{
			get { return g_sTSB1; }
			set { g_sTSB1 = value; }
		}
		/// <summary>
		/// SetupMode is a string, unlike the int nApplyMode and g_nFilterMode, so readers must
		/// compare it as text.
		/// </summary>
		public string SetupMode
		{
			get { return SetupMode1; }
			set { SetupMode1 = value; }
		}
	}
}
