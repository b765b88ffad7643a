/*
 * Looks up one main account in the Chart of Accounts table and works out, from that row's flags,
 * whether a cost center and a cost object are required, fixed or not allowed, and which codes
 * apply. The caller sets MainAccount first, then may propose CCAccount and COAccount, then calls
 * SetClassInfo. The read-only flags, MainAccountDescription and the two possibly replaced codes
 * then hold the result. The query goes through the DatabaseFunctionBL given to the constructor; if
 * that is null, SetClassInfo returns false.
 */
using System;
using System.Data;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using vallaTro;
using fennoNex;

namespace CCCOClass
{
    public class mivelorCCCO
    {
        private string mvarMainAccount;
        private bool mvarCCRequired = false;
        private bool mvarCCFixed = false;
        private bool mvarCCNotAllowed = false;
        private bool mvarValid = false;
        private bool mvarCORequired = false;
        private bool mvarCOFixed = false;
        private string mvarCOAccount;
        private string mvarCCAccount;
        private bool mvarCONotAllowed = false;
        private string mvarMainAccountDescription;
        private System.Data.Common.DbConnection Con;
        /// <summary>
        /// Set only by the constructor and used only by SetClassInfo to run the lookup query.
        /// </summary>
        private vallaTro.DatabaseFunctionBL BLLDF = null;
        
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public mivelorCCCO(DatabaseFunctionBL blldf1)
        {
            BLLDF = null;
            BLLDF = blldf1;
        }
        

        /// <summary>
        /// 主科目名称取得
        /// </summary>
        public string MainAccountDescription
        {
            get
            {
                return mvarMainAccountDescription;
            }
        }
        

        /// <summary>
        /// クラス情報設定
        /// </summary>
        public bool SetClassInfo()
        {
            bool @bool = default(bool);
            fennoNex.DbCompanyHelperDA dc = new fennoNex.DbCompanyHelperDA();
            try
            {
                // Only Valid, CCRequired and CORequired are reset here; the Fixed and NotAllowed
                // flags keep earlier values until the row is read, unless setting MainAccount
                // already cleared them.
                string mvarSQLDesc = "";
                mvarValid = false;
                mvarCCRequired = false;
                mvarCORequired = false;

                System.Data.Common.DbParameter[] oParam = new System.Data.Common.DbParameter[1];

                var _with1 = BLLDF;
                // Single quotes in the account code are doubled so the value stays inside the
                // quoted literal.
                mvarSQLDesc = "SELECT * FROM [Chart of Accounts] WHERE [Chart of Accounts].[Code] = '" + Strings.Replace(mvarMainAccount, "'", "''") + "'";

                DataView dv = _with1.ExecuteDataTable(1, mvarSQLDesc).DefaultView;

                // Only the first returned row is used; no rows falls through to return false.
                if ((dv.Count != 0))
                {
                    // The row is accepted only when Kind equals 4 and Type is 1 to 4; any other
                    // row returns false with Valid still false.
                    if (Operators.ConditionalCompareObjectEqual(dv[0]["Kind"], 4, false))
                    {
                        // Val reads the leading number of the text, so "3" gives 3 and "2.6"
                        // rounds to 3, while non-numeric text gives 0, which fails the test below;
                        // a value too large for int throws and ends in the catch.
                        int mvarAccountType = checked((int)(Math.Round(Conversion.Val(dv[0]["Type"].ToString()))));
                        if ((mvarAccountType == 3 | mvarAccountType == 4 | mvarAccountType == 1 | mvarAccountType == 2))
                        {
                            mvarMainAccountDescription = dv[0]["Description"].ToString();
                            // ToBoolean throws on text that is not a boolean or a number; that
                            // lands in the catch, which returns false.
                            mvarCCRequired = Conversions.ToBoolean(dv[0]["CC Needed"].ToString());
                            mvarCCFixed = Conversions.ToBoolean(dv[0]["CC Fixed"].ToString());
                            mvarCCNotAllowed = Conversions.ToBoolean(dv[0]["CC Not Allowed"].ToString());

                            // Valid becomes true before the cost object flags are read, so a
                            // conversion failure there returns false while Valid stays true.
                            mvarValid = true;

                            string mvarDefault;
                            // Resolution of the cost center: not allowed gives an empty code;
                            // otherwise the row's Cost Center is the start, a non-fixed account
                            // lets a non-empty caller value win, and a fixed account keeps the row
                            // value.
                            if (mvarCCNotAllowed)
                            {
                                mvarDefault = "";
                            }
                            else
                            {
                                mvarDefault = dv[0]["Cost Center"].ToString();

                                if (!mvarCCFixed)
                                {
                                    if (Strings.Len(mvarCCAccount) > 0)
                                        mvarDefault = mvarCCAccount;

                                }
                                else if (Strings.Len(mvarDefault) == 0)
                                {
                                    // A fixed account with no stored cost center keeps the
                                    // caller's value and clears CCFixed so the code can still be
                                    // edited; e.g. row "", fixed, caller "200" gives "200" with
                                    // CCFixed false, while row "100", fixed, caller "200" gives
                                    // "100".
                                    mvarDefault = mvarCCAccount;
                                    mvarCCFixed = false;
                                }

                            }
                            // The caller's proposed value is overwritten, so when the cost center
                            // is not allowed CCAccount ends up empty.
                            mvarCCAccount = mvarDefault;

                            @bool = true;

                            mvarCORequired = Conversions.ToBoolean(dv[0]["CO Needed"].ToString());
                            mvarCOFixed = Conversions.ToBoolean(dv[0]["CO Fixed"].ToString());
                            mvarCONotAllowed = Conversions.ToBoolean(dv[0]["CO Not Allowed"].ToString());
                            // The cost object follows the same rules as the cost center, using the
                            // Cost Object column and the caller's COAccount.
                            if (mvarCONotAllowed)
                            {
                                mvarDefault = "";
                            }
                            else
                            {
                                mvarDefault = dv[0]["Cost Object"].ToString();

                                if (!mvarCOFixed)
                                {
                                    if (Strings.Len(mvarCOAccount) > 0)
                                        mvarDefault = mvarCOAccount;

                                }
                                else if (Strings.Len(mvarDefault) == 0)
                                {
                                    mvarDefault = mvarCOAccount;
                                    mvarCOFixed = false;
                                }

                            }

                            mvarCOAccount = mvarDefault;
                            return true;
                        }
                    }
                }
            }
            catch (Exception e)
            {
                // Any exception is swallowed and reported as false, so callers see a failed
                // lookup through the return value; Valid may still be false.
                ProjectData.SetProjectError(e);
                ProjectData.ClearProjectError();
                return false;
            }

            // Reached when no row matches, Kind is not 4, or Type is outside 1 to 4.
            return false;
        }

        /// <summary>
        /// 設定不可
        /// </summary>
        public bool CONotAllowed
        {
            get
            {
                return mvarCONotAllowed;
            }
        }

        /// <summary>
        /// コストセンター科目
        /// </summary>
        public string CCAccount
        {
            get
            {
                return mvarCCAccount;
            }
            // Set this after MainAccount and before SetClassInfo to propose a code; after the call
            // it holds the resolved code.
            set
            {
                mvarCCAccount = value;
            }
        }

        /// <summary>
        /// コストオブジェクト科目
        /// </summary>
        public string COAccount
        {
            get
            {
                return mvarCOAccount;
            }
            // Same ordering as CCAccount: set after MainAccount, read the resolved value after
            // SetClassInfo.
            set
            {
                mvarCOAccount = value;
            }
        }

        /// <summary>
        /// CO固定
        /// </summary>
        public bool COFixed
        {
            get
            {
                return mvarCOFixed;
            }
        }

        /// <summary>
        /// CO必須
        /// </summary>
        public bool CORequired
        {
            get
            {
                return mvarCORequired;
            }
        }

        /// <summary>
        /// クリア
        /// </summary>
        public void Clear()
        {
            try
            {

                // MainAccountDescription is not reset, so it keeps the last successful lookup's
                // text until the next one.
                mvarMainAccount = "";
                mvarCCAccount = "";
                mvarCCRequired = false;
                mvarCCFixed = false;
                mvarCCNotAllowed = false;
                mvarCOAccount = "";
                mvarCORequired = false;
                mvarCOFixed = false;
                mvarCONotAllowed = false;
                mvarValid = false;

            }
            catch (Exception e)
            {
                ProjectData.SetProjectError(e);
                ProjectData.ClearProjectError();
            }

        }

        /// <summary>
        /// 適正フラグ
        /// </summary>
        public bool Valid
        {
            get
            {
                return mvarValid;
            }
            // Callers can force this flag; SetClassInfo recomputes it on each run.
            set
            {
                mvarValid = value;
            }
        }

        /// <summary>
        /// 使用不可
        /// </summary>
        public bool CCNotAllowed
        {
            get
            {
                return mvarCCNotAllowed;
            }
        }

        /// <summary>
        /// 科目固定
        /// </summary>
        public bool CCFixed
        {
            get
            {
                return mvarCCFixed;
            }
        }

        /// <summary>
        /// 科目必須
        /// </summary>
        public bool CCRequired
        {
            get
            {
                return mvarCCRequired;
            }
        }

        /// <summary>
        /// 主科目
        /// </summary>
        public string MainAccount
        {
            get
            {
                return mvarMainAccount;
            }
            set
            {
                // Clear runs first, so any CCAccount or COAccount set before MainAccount is
                // discarded.
                Clear();

                mvarMainAccount = value;
            }
        }
    }
}
