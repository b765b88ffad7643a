/*
 * Answers general-ledger questions by running SQL through the DatabaseFunctionBL object handed to
 * the constructor, and builds SQL text and field-name mappings for callers. ValidateAccountDel
 * chains three private count queries, stopping at the first that finds rows. GetRoundVal reads a
 * rounding mode from the company row, so CompanyNr must be set before calling it. Most methods
 * catch every exception and return a fallback (false, 0, an empty string or the input) instead of
 * throwing.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data;

namespace zalnoRex
{
	/// <summary>
	/// Inherits the filter and sort properties of GLFilters, so one object carries both the
	/// criteria and these query helpers.
	/// </summary>
	public class GLDataFunctions : GLFilters
	{
		private melraNo.innGlobal.utField[] arrField;
		
        /// <summary>
        /// All queries in this class go through this object; it is the one passed to the
        /// constructor.
        /// </summary>
        private vallaTro.DatabaseFunctionBL BLLDF;
		
		private fenmeTia.Formats F;
		/// <summary>
		/// Stays 0 until CompanyNr is set; GetRoundVal puts it into the WHERE clause of its company
		/// lookup.
		/// </summary>
		private short g_lCompanyNr;
		private short g_nDatabaseType;
		
        public GLDataFunctions(short nDatabaseType, vallaTro.DatabaseFunctionBL blldf1)
		{
			this.BLLDF = null;
			this.F = new fenmeTia.Formats();
			g_nDatabaseType = nDatabaseType;
			BLLDF = blldf1;
		}
		/// <summary>
		/// Returns true only when sWhat is non-empty and none of the three count queries finds a
		/// row with BookCode 0 that uses the account. A failing sub-check also returns false, so an
		/// error blocks deletion rather than allowing it.
		/// </summary>
		public bool ValidateAccountDel(string sWhat)
		{
			bool result = default(bool);
			//Note: A Yes means there are no rows and that you
			// can delete the account.
			bool bValidate = default(bool);
			
			try
			{
				// Strings.Len gives 0 for null as well as for "", so both skip the checks and
				// return false.
				if (Strings.Len(sWhat) > 0)
				{
					// Order is MLD005, then MLK005, then Transaction Details; each later query
					// runs only if every earlier one found no rows.
					bValidate = this.ValARDel(sWhat);
					if (bValidate)
					{
						bValidate = this.ValAPDel(sWhat);
					}
					if (bValidate)
					{
						bValidate = this.ValSalDel(sWhat);
					}
				}
				result = bValidate;
				return result;
			}
			catch (Exception excep)
			{
				//General Error
			}
            return result;
		}
		private bool ValSalDel(string sWhat)
		{
			int nAnsw = 0;
			bool result = default(bool);
			DataView rs = new DataView();
			string sSQL = "";
			
			try
			{
				// Doubling single quotes keeps an account code like O'Neil from ending the SQL
				// string literal early.
				string sAcct = (sWhat ?? "").Replace("'", "''");
				// Counts rows where the account is either the account or the opposite account and
				// BookCode is 0.
				sSQL = "SELECT Count([Transaction Details].Nr) AS Total " + "From [Transaction Details] " + "WHERE ((([Transaction Details].Account)='" + sAcct + "') AND " + "(([Transaction Details].BookCode)=0)) OR " + "((([Transaction Details].[Opposite Account])='" + sAcct + "') AND " + "(([Transaction Details].BookCode)=0));";
				
				// The VB error number is reset so a value left over from earlier code can't stop
				// the count from being read.
				Information.Err().Number = 0;
                rs = BLLDF.ExecuteDataTable(1, sSQL).DefaultView;
                // The non-short-circuit & evaluates both sides; if no row comes back, nAnsw stays
                // 0 and the method returns true.
                if (Information.Err().Number == 0 & rs.Count != 0)
				{
					nAnsw = Conversions.ToInteger(F.GVal(Strings.Format(rs[0]["Total"].ToString(), "{0}")));
				}
				
				if (nAnsw == 0)
				{
					result = true;
					return result;
				}
				
				result = false;
			}
			catch (Exception excep)
			{
			}
			
			return result;
		}
		private bool ValAPDel(string sWhat)
		{
			int nAnsw = 0;
			bool result = default(bool);
			DataView rs = new DataView();
			string sSQL = "";
			
			try
			{
				string sAcct = (sWhat ?? "").Replace("'", "''");
				// Same pattern as ValSalDel, but the account may sit in any of four account
				// columns of MLK005.
				sSQL = "SELECT Count(MLK005.Krevoucher) AS Total " + "From MLK005 " + "WHERE (((MLK005.Kreacctnum1)='" + sAcct + "') AND " + "((MLK005.Krebookcode)=0)) OR " + "(((MLK005.Kreacctnum2)='" + sAcct + "') AND " + "((MLK005.Krebookcode)=0)) OR " + "(((MLK005.Kreacctnum3)='" + sAcct + "') AND " + "((MLK005.Krebookcode)=0)) OR" + "(((MLK005.Kreacctnum4)='" + sAcct + "') AND " + "((MLK005.Krebookcode)=0));";
				
				Information.Err().Number = 0;
                rs = BLLDF.ExecuteDataTable(1, sSQL).DefaultView;
                if (Information.Err().Number == 0 & rs.Count != 0)
				{
					//Get the Counter
					nAnsw = Conversions.ToInteger(F.GVal(Strings.Format(rs[0]["Total"].ToString(), "{0}")));
				}
				
				if (nAnsw == 0)
				{
					result = true;
					return result;
				}
				
				result = false;
			}
			catch (Exception excep)
			{
			}
			
			return result;
		}
		private bool ValARDel(string sWhat)
		{
			long nAnsw = 0;
			bool result = default(bool);
			DataView rs = new DataView();
			string sSQL = "";
			
			try
			{
				string sAcct = (sWhat ?? "").Replace("'", "''");
				// Mirrors ValAPDel against MLD005 and its four debtor account columns.
				sSQL = "SELECT Count(MLD005.Debvoucher) AS Total " + "From MLD005 " + "WHERE (((MLD005.Debacctnum1)='" + sAcct + "') AND " + "((MLD005.Debbookcode)=0)) OR " + "(((MLD005.Debacctnum2)='" + sAcct + "') AND " + "((MLD005.Debbookcode)=0)) OR " + "(((MLD005.Debacctnum3)='" + sAcct + "') AND " + "((MLD005.Debbookcode)=0)) OR" + "(((MLD005.Debacctnum4)='" + sAcct + "') AND " + "((MLD005.Debbookcode)=0));";
				
				Information.Err().Number = 0;
                rs = BLLDF.ExecuteDataTable(1, sSQL).DefaultView;
                if (Information.Err().Number == 0 & rs.Count != 0)
				{
					//Get the Counter
					nAnsw = Conversions.ToLong(F.GVal(Strings.Format(rs[0]["Total"].ToString(), "{0}")));
				}
				
				if (nAnsw == 0)
				{
					result = true;
					return result;
				}
				
				result = false;
			}
			catch (Exception excep)
			{
			}
			
			return result;
		}
		/// <summary>
		/// Write-only; the value is only read back inside GetRoundVal.
		/// </summary>
		public short CompanyNr
		{
			set
			{
				g_lCompanyNr = value;
			}
			
		}
		/// <summary>
		/// Rounds only the fractional part of the magnitude, then restores the sign. The mode comes
		/// from Cpyround of the current company's MLB001 row.
		/// </summary>
		public double GetRoundVal(double dWhatNum)
		{
			double result = default(double);
			double nAnsw = 0;
			double nAnswR = 0;
			int nSign = 1;
			int nRound = 0;
			
			try
			{
				string sql = "SELECT [MLB001].* " + "FROM [MLB001] " + "WHERE (([Cpynum]=" + Conversions.ToString(g_lCompanyNr) + ")) ";
                DataView dv = BLLDF.ExecuteDataTable(0, sql).DefaultView;
				
				// With no matching company row nRound stays 0, which rounds to the nearest 0.05.
				if (dv.Count > 0)
				{
					nRound = Conversions.ToInteger(F.GVal(dv[0]["Cpyround"].ToString()));
				}
				
				// Math.Sign returns 0 for zero; forcing 1 keeps the final multiply from mattering,
				// since zero stays zero.
				nSign = Math.Sign(dWhatNum);
				if (nSign == 0)
				{
					nSign = 1;
				}
				
				// Example: 2.37 gives nAnsw 2 and nAnswR about 0.37.
				nAnsw = Conversion.Int(Math.Abs(dWhatNum));
				nAnswR = Math.Abs(dWhatNum) - nAnsw;
				// Mode 0 rounds to 0.05 (0.37*20 = 7.4 → 7 → 0.35), mode 1 to 0.01, mode 2 to 0.1,
				// mode 3 to a whole number. Math.Round sends exact midpoints to the even
				// neighbour. Any other mode leaves the fraction unrounded.
				switch (nRound)
				{
					case 0 : 
						nAnswR = (int) Math.Round(nAnswR * 20) / 20.0; 
						break;
					case 1 : 
						nAnswR = (int) Math.Round(nAnswR * 100) / 100.0; 
						break;
					case 2 : 
						nAnswR = (int) Math.Round(nAnswR * 10) / 10.0; 
						break;
					case 3 : 
						nAnswR = (int) Math.Round(nAnswR); 
						break;
				}
				// -2.37 in mode 0 becomes (2 + 0.35) * -1 = -2.35.
				result = (nAnsw + nAnswR) * nSign;
				return result;
			}
			catch (Exception excep)
			{
				// On any failure the caller gets the unrounded input back.
				result = dWhatNum;
			}
            return result;
		}
		/// <summary>
		/// Same sign-and-fraction method as GetRoundVal but always rounds to two decimals and needs
		/// no database; on an exception it returns 0.
		/// </summary>
		public double GetRoundValA(double dWhatNum)
		{
			double result = default(double);
			double nAnsw = 0;
			double nAnswR = 0;
			int nSign = 1;
			
			try
			{
				nSign = Math.Sign(dWhatNum);
				if (nSign == 0)
				{
					nSign = 1;
				}
				
				nAnsw = Conversion.Int(Math.Abs(dWhatNum));
				nAnswR = Math.Abs(dWhatNum) - nAnsw;
				nAnswR = (int) Math.Round(nAnswR * 100) / 100.0;
				result = (nAnsw + nAnswR) * nSign;
				return result;
			}
			catch (Exception excep)
			{
			}
            return result;
		}
		/// <summary>
		/// The parameter g_nDatabaseType hides the field of the same name, so the caller's value
		/// decides the query source. Returns lWhat (0 treated as 1) if no row has that BkgTranNr,
		/// otherwise the highest BkgTranNr present.
		/// </summary>
		public int GetMLG005TTrans(int lWhat, int g_nDatabaseType)
		{

			int lResult = 0;
			bool bData = false;
			DataView rs = new DataView();
			DataView rsMax = new DataView();
			int lNumber = 0;
			string sSQL = "";
			
			try
			{
				lNumber = lWhat;
				// 0 becomes 1, so the existence check always looks for a positive number.
				if (lNumber == 0)
				{
					lNumber = 1;
				}
				
				// Type 1 reads the dbo.vw_GL_MLG005wT view; every other value reads QMLG005wT.
				// Both branches run the same two queries.
				switch (g_nDatabaseType)
				{
					case 1 : 
						sSQL = "SELECT Count(BkgTranNr) AS Total " + "FROM dbo.vw_GL_MLG005wT " + "Where BkgTranNr = " + Conversions.ToString(lNumber); 
						rs = BLLDF.ExecuteDataTable(1, sSQL).DefaultView;
						// A COUNT query returns one row even when nothing matches, so rs[0] is
						// expected to exist.
						bData = Conversions.ToDouble(F.GVal(Strings.Format(rs[0]["Total"].ToString(), "{0}"))) > 0; 
						//Get Max number
						if (bData)
						{
							sSQL = "SELECT Max(BkgTranNr) AS Total " + "FROM dbo.vw_GL_MLG005wT"; 
							rsMax = BLLDF.ExecuteDataTable(1, sSQL).DefaultView;
							lNumber = Conversions.ToInteger(F.GVal(Strings.Format(rsMax[0]["Total"].ToString(), "{0}")));
						} 
						break;
					default: 
						sSQL = "SELECT Count(BkgTranNr) AS Total " + "FROM QMLG005wT " + "Where BkgTranNr = " + Conversions.ToString(lNumber); 
						rs = BLLDF.ExecuteDataTable(1, sSQL).DefaultView;
						bData = Conversions.ToDouble(F.GVal(Strings.Format(rs[0]["Total"].ToString(), "{0}"))) > 0; 
						//Get Max number
						if (bData)
						{
							sSQL = "SELECT Max(BkgTranNr) AS Total " + "FROM QMLG005wT"; 
							rsMax = BLLDF.ExecuteDataTable(1, sSQL).DefaultView;
							lNumber = Conversions.ToInteger(F.GVal(Strings.Format(rsMax[0]["Total"].ToString(), "{0}")));
						} 
						break;
				}
				
				// Example: lWhat 0, number 1 exists and the maximum is 57, so 57 is returned; if 1
				// did not exist, 1 would be returned.
				lResult = lNumber;
				return lResult;
			}
			catch (Exception excep)
			{
			}
			
			return lResult;
		}
		/// <summary>
		/// Maps a column name to its slot 0–22. The match is case-sensitive, and an unknown name
		/// returns 0, the same as the first field.
		/// </summary>
		public short GetFieldIndex(string sField)
		{
			short nResult = 0;
			
			try
			{
				switch (sField)
				{
					case "BkgVouchergr": 
						nResult = 0; 
						break; 
					case "Bkgvoucher": 
						nResult = 1; 
						break; 
					case "BkgEntryDate": 
						nResult = 2; 
						break; 
					case "BkgVouDate": 
						nResult = 3; 
						break; 
					case "BkgAcctNum": 
						nResult = 4; 
						break; 
					case "BkgAcctNumOpp": 
						nResult = 5; 
						break; 
					case "BkgText": 
						nResult = 6; 
						break; 
					case "BkgAmountDebit": 
						nResult = 7; 
						break; 
					case "BkgAmountCredit": 
						nResult = 8; 
						break; 
					case "BkgFCCode": 
						nResult = 9; 
						break; 
					case "BkgFCAmount": 
						nResult = 10; 
						break; 
					case "BkgExchRate": 
						nResult = 11; 
						break; 
					case "BkgVATCode": 
						nResult = 12; 
						break; 
					case "BkgVATPercent": 
						nResult = 13; 
						break; 
					case "BkgVATBase": 
						nResult = 14; 
						break; 
					case "BkgTranNr": 
						nResult = 15; 
						break; 
					case "Date Entered": 
						nResult = 16; 
						break; 
					case "Entered By": 
						nResult = 17; 
						break; 
					case "Date Updated": 
						nResult = 18; 
						break; 
					case "Updated By": 
						nResult = 19; 
						break; 
					case "BkgCC": 
						nResult = 20; 
						break; 
					case "BkgCO": 
						nResult = 21; 
						break; 
					case "BkgSupVoucherNr": 
						nResult = 22; 
						break;
				}
			}
			catch (Exception excep)
			{
				//Unknown idx
			}
			
			return nResult;
			
			
		}
		/// <summary>
		/// Maps a slot 0–22 back to a column name; any other index returns "".
		/// </summary>
		public string GetFieldName(short nIndex)
		{
			string result = null;
			string sResult = "";
			
			try
			{
				switch (nIndex)
				{
					case 0 : 
						sResult = "Bkgvouchergr"; 
						break;
					case 1 : 
						sResult = "Bkgvoucher"; 
						break;
					case 2 : 
						sResult = "BkgEntryDate"; 
						break;
					case 3 : 
						sResult = "BkgVouDate"; 
						break;
					case 4 : 
						sResult = "BkgAcctNum"; 
						break;
					case 5 : 
						sResult = "BkgAcctNumOpp"; 
						break;
					case 6 : 
						sResult = "BkgText"; 
						break;
					case 7 : 
						sResult = "BkgAmountDebit"; 
						break;
					case 8 : 
						sResult = "BkgAmountCredit"; 
						break;
					case 9 : 
						sResult = "BkgFCCode"; 
						break;
					case 10 : 
						sResult = "BkgFCAmount"; 
						break;
					case 11 : 
						sResult = "BkgExchRate"; 
						break;
					case 12 : 
						sResult = "BkgVATCode"; 
						break;
					case 13 : 
						sResult = "BkgVATPercent"; 
						break;
					case 14 : 
						sResult = "BkgVATBase"; 
						break;
					case 15 : 
						sResult = "BkgTranNr"; 
						break;
					case 16 : 
						sResult = "Date Entered"; 
						break;
					case 17 : 
						sResult = "Entered By"; 
						break;
					case 18 : 
						sResult = "Date Updated"; 
						break;
					case 19 : 
						sResult = "Updated By"; 
						break;
					case 20 : 
						sResult = "BkgCC"; 
						break;
					case 21 : 
						sResult = "BkgCO"; 
						break;
					case 22 : 
						sResult = "BkgSupVoucherNr"; 
						break;
				}
			}
			catch (Exception excep)
			{
				//General
			}
			result = sResult;
			return result;
		}
		/// <summary>
		/// Builds, but does not run, a query summing debit, credit and FC amounts per account for
		/// chart accounts of ChaType '1' or '2'.
		/// </summary>
		public string GetTempBalance1SQL(DateTime dToDate, bool bIncludeTrial)
		{
			string result = null;
			string sWhat = "";
			string sTable = "";
			string sResult = "";
			
			try
			{
				// The escaped slashes keep a literal "/" whatever the culture's date separator,
				// matching the mm/dd/yyyy form that CONVERT style 101 reads.
				sWhat = Strings.Format(dToDate, "MM\\/dd\\/yyyy");
				
				// True selects the dbo.vw_GL_MLG005wT view; false selects the dbo.MLG005 table.
				if (bIncludeTrial)
				{
					sTable = "dbo.vw_GL_MLG005wT";
				}
				else
				{
					sTable = "dbo.MLG005";
				}
				
				// The strict "<" leaves out entries dated on dToDate itself, giving balances as of
				// the start of that day.
				sResult = "SELECT DISTINCT Bkgacctnum, " + "Sum(BkgamountDebit)AS SumOfSumOfBkgamountDebit, " + "    Sum(BkgamountCredit) AS SumOfSumOfBkgamountCredit," + "Sum(BkgFCAmount) AS SumOfSumOfBkgFCAmount " + "FROM " + sTable + " INNER JOIN MLG001 ON Bkgacctnum = MLG001.Chanum " + "WHERE ((MLG001.ChaType = '1' Or MLG001.ChaType = '2') And (Bkgentrydate " + "<CONVERT(DATETIME,'" + sWhat + "',101))) " + "GROUP BY Bkgacctnum;";
			}
			catch (Exception excep)
			{
			}
			result = sResult;
			return result;
		}
		/// <summary>
		/// Parses sWhat with VB date conversion and rewrites it as MM/dd/yyyy; text that can't be
		/// parsed gives "".
		/// </summary>
		public string ReturnBudgetPeriodFromPeriod(string sWhat)
		{
			string result = null;
			//Returns Dates
			DateTime dResult = default(DateTime);
			string sResult = "";
			
			try
			{
				dResult = Conversions.ToDate(sWhat);
				sResult = Strings.Format(dResult, "MM\\/dd\\/yyyy");
			}
			catch (Exception excep)
			{
				//General Err
			}
			result = sResult;
			return result;
		}
		/// <summary>
		/// Every apostrophe (Chr 39) becomes a comma, using an ordinal binary comparison.
		/// </summary>
		public string CheckForQuoteGL(string sWhatString)
		{
			//Replaces any quotes with commas
			return Strings.Replace(sWhatString, Strings.Chr(39) + "", ",", 1, -1, CompareMethod.Binary);
		}
		
	}
	
}
