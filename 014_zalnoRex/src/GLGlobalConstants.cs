/*
 * Exposes fixed general-ledger settings and sizes as read-only instance properties. Each getter
 * returns a private constant, so an instance is needed only to reach them.
 */
using System.Diagnostics;

namespace zalnoRex
{
	
	public class GLGlobalConstants
	{
		
		
		/// <summary>
		/// The int constants are returned through short properties; the implicit narrowing compiles
		/// only because each constant fits in a short, so any value above 32767 would stop the
		/// build.
		/// </summary>
		private const int NUM_TABLES_MAIN1 = 6;
		private const int NUM_TABLES_ML1 = 34;
		private const int NUM_MODULE1 = 7;
		private const int NUM_REPORT_VARS1 = 111;
		/// <summary>
		/// These two are the only string settings; they are returned unchanged through GL_LNGName
		/// and APP_SIGN.
		/// </summary>
		private const string GL_LNGName1 = "mivelorGL";
		private const string APP_SIGN1 = "NTGL";
		private const int LIST_PAGE1 = 100;
		private const int RETRY_TIMES1 = 3;
		private const int LIST_CHAR_WIDTH1 = 8;
		private const int NUM_ORDERS_MAX1 = 1000;
		private const int NUM_FIELDS1 = 22;
		private const int ADDRESS_VARS1 = 67;
		private const int COMPANY_VARS1 = 10;
		private const int NUM_VATID_VARS1 = 63;
		private const int REPORT_TYPE_NUM1 = 1;
		
        [DebuggerNonUserCode]
		public GLGlobalConstants() : base()
		{
		}
		/// <summary>
		/// Every getter here returns the same constant on each call and has no setter.
		/// </summary>
		public short REPORT_TYPE_NUM
		{
			get
			{
				short result = REPORT_TYPE_NUM1;
				return result;
			}
		}
		public short NUM_VATID_VARS
		{
			get
			{
				short result = NUM_VATID_VARS1;
				return result;
			}
		}
		public short COMPANY_VARS
		{
			get
			{
				short result = COMPANY_VARS1;
				return result;
			}
		}
		public string GL_LNGName
		{
			get
			{
				string result = GL_LNGName1;
				return result;
			}
		}
		public string APP_SIGN
		{
			get
			{
				string result = APP_SIGN1;
				return result;
			}
		}
		public short LIST_PAGE
		{
			get
			{
				short result = LIST_PAGE1;
				return result;
			}
		}
		public short NUM_TABLES_MAIN
		{
			get
			{
				short result = NUM_TABLES_MAIN1;
				return result;
			}
		}
		public short NUM_TABLES_ML
		{
			get
			{
				short result = NUM_TABLES_ML1;
				return result;
			}
		}
		public short RETRY_TIMES
		{
			get
			{
				short result = RETRY_TIMES1;
				return result;
			}
		}
		public short LIST_CHAR_WIDTH
		{
			get
			{
				short result = LIST_CHAR_WIDTH1;
				return result;
			}
		}
		public short NUM_ORDERS_MAX
		{
			get
			{
				short result = NUM_ORDERS_MAX1;
				return result;
			}
		}
		public short NUM_REPORT_VARS
		{
			get
			{
				short result = NUM_REPORT_VARS1;
				return result;
			}
		}
		public short NUM_FIELDS
		{
			get
			{
				short result = NUM_FIELDS1;
				return result;
			}
		}
		public short NUM_MODULE
		{
			get
			{
				short result = NUM_MODULE1;
				return result;
			}
		}
		public short ADDRESS_VARS
		{
			get
			{
				short result = ADDRESS_VARS1;
				return result;
			}
		}
	}
	
}
