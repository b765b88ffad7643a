/*
 * Exposes fixed application values as read-only instance properties over private constants, so a
 * caller needs an object of this class or of a subclass to read them.
 */
namespace landeTia
{
    public class SalGlobalConstants
    {
        /// <summary>
        /// Each int constant below is returned through a short property. The implicit conversion
        /// compiles only because every value fits in a short, so raising one above 32767 turns into
        /// a compile error.
        /// </summary>
        private const int NUM_TABLES_MAIN = 2, NUM_TABLES_ML = 40, NUM_MODULE = 17;
        private const int NUM_REPORT_VARS = 307;
        /// <summary>
        /// The two strings are returned as they stand by SAL_APP_SIGN1 and SAL_LNGName.
        /// </summary>
        private const string APP_SIGN1 = "NTSal", SAL_LNGName1 = "MivelorSalary";
        private const int LIST_PAGE = 1000, LIST_CHAR_WIDTH = 4;
        private const int NUM_DAYS_PER_MONTH_IN_SAL_COMPUTATION = 30;
        private const int NUM_AHV_RENTNER_CODE = 2;
    #region Definitions
        public string SAL_APP_SIGN1
        {
            get { return SalGlobalConstants.APP_SIGN1; }
        }
        public string SAL_LNGName
        {
            get { return SalGlobalConstants.SAL_LNGName1; }
        }

       
        public short SAL_NUM_TABLES_MAIN
        {
            get { return NUM_TABLES_MAIN; }
        }

        public short SAL_NUM_TABLES_ML
        {
            get { return NUM_TABLES_ML; }
        }

        public short SAL_NUM_MODULES
        {
            get { return NUM_MODULE; }
        }
        public short SAL_LIST_CHAR_WIDTH
        {
            get { return LIST_CHAR_WIDTH; }
        }
        public short SAL_LIST_PAGE
        {
            get { return LIST_PAGE; }
        }

        public short SAL_NUM_REPORTVARS
        {
            get { return NUM_REPORT_VARS; }
        }
        public short SAL_NUM_DAYS_PER_MONTH_IN_SAL_COMPUTATION
        {
            get { return NUM_DAYS_PER_MONTH_IN_SAL_COMPUTATION; }
        }
        public short SAL_NUM_AHV_RENTNER_CODE
        {
            get { return NUM_AHV_RENTNER_CODE; }
        }

        #endregion
    }
}
