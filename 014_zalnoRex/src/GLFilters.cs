/*
 * Holds paired selection criteria for ledger bookings, with a 0 and a 1 field for voucher number,
 * debit and credit account, transaction number, booking date, voucher date and booking text. It
 * also holds a free-text search and two sort strings. The state is only stored and returned;
 * GLDataFunctions inherits it.
 */
using System;
using System.Diagnostics;

namespace zalnoRex
{
	public class GLFilters
	{
		
		
		//Local Datastorage
		private int nVouchNr0 = 0;
		/// <summary>
		/// String criteria start as null and only become "" after ClearValues runs.
		/// </summary>
		private string sDebitAcct0;
		private string sCreditAcct0;
		private int nTranNr0 = 0;
		private DateTime dBookDate0 = System.DateTime.MinValue;
		private DateTime dVouchDate0 = System.DateTime.MinValue;
		private string sBookText0;
		
		private string sSearchGL;
		
		private int nVouchNr1 = 0;
		private string sDebitAcct1;
		private string sCreditAcct1;
		private int nTranNr1 = 0;
		private DateTime dBookDate1 = System.DateTime.MinValue;
		private DateTime dVouchDate1 = System.DateTime.MinValue;
		private string sBookText1;
		
		/// <summary>
		/// Sorting and Sort are independent strings; ClearValues does not reset either of them.
		/// </summary>
		private string sSorting;
		private string sSort;
		

        [DebuggerNonUserCode]
		public GLFilters() : base()
		{
		}
		public string Sorting
		{
			get
			{
				return sSorting;
			}
            set
            {
                sSorting = value;
            }
		}
		public string Sort
		{
			get
			{
				return sSort;
			}
            set
            {
                sSort = value;
            }
		}
		/// <summary>
		/// Resets numbers to 0, strings to "" and dates to DateTime.MinValue for both sets and
		/// SearchGL. Callers that test for "unset" should therefore compare against these values,
		/// not null. The assignments cannot throw, so the catch never does anything.
		/// </summary>
		public void ClearValues()
		{
			
			try
			{
				//Set the defaults values on the object variables
				nVouchNr0 = 0;
				sDebitAcct0 = "";
				sCreditAcct0 = "";
				nTranNr0 = 0;
				dBookDate0 = System.DateTime.MinValue;
				dVouchDate0 = System.DateTime.MinValue;
				sBookText0 = "";
				
				nVouchNr1 = 0;
				sDebitAcct1 = "";
				sCreditAcct1 = "";
				nTranNr1 = 0;
				dBookDate1 = System.DateTime.MinValue;
				dVouchDate1 = System.DateTime.MinValue;
				sBookText1 = "";
				
				
				sSearchGL = "";
			}
			catch (Exception excep)
			{
			}
			return ;
		}
		/// <summary>
		/// Cleared by ClearValues along with the paired criteria.
		/// </summary>
		public string SearchGL
		{
			get
			{
				return sSearchGL;
			}
			set
			{
				sSearchGL = value;
			}
		}
		public string BookText0
		{
			get
			{
				return sBookText0;
			}
			set
			{
				sBookText0 = value;
			}
		}
		public string BookText1
		{
			get
			{
				return sBookText1;
			}
			set
			{
				sBookText1 = value;
			}
		}
		public DateTime VouchDate0
		{
			get
			{
				return dVouchDate0;
			}
			set
			{
				dVouchDate0 = value;
			}
		}
		public DateTime VouchDate1
		{
			get
			{
				return dVouchDate1;
			}
			set
			{
				dVouchDate1 = value;
			}
		}
		public DateTime BookDate0
		{
			get
			{
				return dBookDate0;
			}
			set
			{
				dBookDate0 = value;
			}
		}
		public DateTime BookDate1
		{
			get
			{
				return dBookDate1;
			}
			set
			{
				dBookDate1 = value;
			}
		}
		public int TranNr0
		{
			get
			{
				return nTranNr0;
			}
			set
			{
				nTranNr0 = value;
			}
		}
		public int TranNr1
		{
			get
			{
				return nTranNr1;
			}
			set
			{
				nTranNr1 = value;
			}
		}
		public string CreditAcct0
		{
			get
			{
				return sCreditAcct0;
			}
			set
			{
				sCreditAcct0 = value;
			}
		}
		public string CreditAcct1
		{
			get
			{
				return sCreditAcct1;
			}
			set
			{
				sCreditAcct1 = value;
			}
		}
		public string DebitAcct0
		{
			get
			{
				return sDebitAcct0;
			}
			set
			{
				sDebitAcct0 = value;
			}
		}
		public string DebitAcct1
		{
			get
			{
				return sDebitAcct1;
			}
			set
			{
				sDebitAcct1 = value;
			}
		}
		public int VouchNr0
		{
			get
			{
				return nVouchNr0;
			}
			set
			{
				nVouchNr0 = value;
			}
		}
		public int VouchNr1
		{
			get
			{
				return nVouchNr1;
			}
			set
			{
				nVouchNr1 = value;
			}
		}
	}
	
}
