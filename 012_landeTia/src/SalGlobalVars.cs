/*
 * Combines the fixed values inherited from SalGlobalConstants with a set of mutable settings,
 * paths, table names and flags, so one instance answers both. Every property is a direct get and
 * set over one private field with no checks, so any code holding the same instance sees exactly
 * what another part last wrote. Until set, the strings are null, the flags false and g_nRet 0.
 * Unlike SALEmpFilters, there is no method that resets them.
 */
namespace landeTia
{
    public class SALGlobalVars:SalGlobalConstants
    {
        /// <summary>
        /// Field names differ from the public property names, so the mapping is kept by the
        /// properties below; for instance, s_bSALForSortSQL is backed by g_sForSortSQL and
        /// g_sSALTempPath by g_sTempPath.
        /// </summary>
        private bool bFileCopyOnly;
        private string g_sTempPath;
        private string g_sForSortSQL;
        private string sDefCusAdrsGrp;
        private string sDefSupAdrsGrp;
        private bool bNewFlag;
        private bool bSendEmail;
        private bool bPreviewForm;
        private string sDefDocfolder;
        private  string g_sFields;
        private string g_sValues;

        /// <summary>
        /// Names of salary and temporary tables are stored as plain text; nothing here checks that
        /// a table exists or that two of these names differ.
        /// </summary>
        private string sSalaryTable;
        private string sSalaryTable1;
        private string sTempVacation;
        private string sTempHistory;
        private string sTempChildren;
        private string sTempTrnx;
        private string sGroup;
        private string sRecords;
        private string sAccounts;
        private string sNetAccount;
        private bool bGLChartOfAccountsOK;
        /// <summary>
        /// Plain integer exposed as g_nRet with no range check; it starts at 0.
        /// </summary>
        private int nRet;

        private string sSALFrmLngFile;
        private string sSALRepLngFile;


        public bool g_bSALbFileCopyOnly
        {
            get { return bFileCopyOnly; }
            set { bFileCopyOnly = value; }
        }

        public string g_sSALTempPath
        {
            get { return g_sTempPath; }
            set { g_sTempPath = value; }

        }
        /// <summary>
        /// Holds a string despite the b in its name, and is backed by g_sForSortSQL.
        /// </summary>
        public string s_bSALForSortSQL
        {
            get { return g_sForSortSQL; }
            set { g_sForSortSQL = value; }
        }
        public string g_sSALDefCusAdrsGrp
        {
            get { return sDefCusAdrsGrp; }
            set { sDefCusAdrsGrp = value; }
        }
        public string g_sSALDefSupAdrsGrp
        {
            get { return sDefSupAdrsGrp; }
            set { sDefSupAdrsGrp = value; }
        }

        public bool g_bSALNewFlag
        {
            get { return bNewFlag; }
            set { bNewFlag = value; }
        }
        public bool g_bSALbSendEmail
        {
            get { return bSendEmail; }
            set { bSendEmail = value; }
        }
        public bool g_bSALbPreviewForm
        {
            get { return bPreviewForm; }
            set { bPreviewForm = value; }
        }
        public string g_sSALDefDocfolder
        {
            get
            {
                return sDefDocfolder;

            }
            set { sDefDocfolder = value; }
        }


        /// <summary>
        /// g_sSALFields and g_sSALValues are two independent strings; this class does not keep them
        /// in step with each other.
        /// </summary>
        public string g_sSALFields
        {
            get { return g_sFields; }
            set { g_sFields = value; }
        }
        public string g_sSALValues
        {
            get { return g_sValues; }
            set { g_sValues = value; }
        }
        public string g_sSalaryTable
        {
            get { return sSalaryTable; }
            set { sSalaryTable = value; }
        }
        public string g_sSalaryTable1
        {
            get { return sSalaryTable1; }
            set { sSalaryTable1 = value; }
        }
        public string g_sTempVacation
        {
            get { return sTempVacation; }
            set { sTempVacation = value; }
        }
        public string g_sTempHistory
        {
            get { return sTempHistory; }
            set { sTempHistory = value; }
        }

        public string g_sTempChildren
        {
            get { return sTempChildren; }
            set { sTempChildren = value; }
        }

        public string g_sTempTrnx
        {
            get { return sTempTrnx; }
            set { sTempTrnx = value; }
        }

        public string g_sGroup
        {
            get { return sGroup; }
            set { sGroup = value; }
        }

        public string g_sRecords
        {
            get { return sRecords; }
            set { sRecords = value; }
        }

        public string g_sAccounts
        {
            get { return sAccounts; }
            set { sAccounts = value; }
        }


        public string g_sNetAccount
        {
            get { return sNetAccount; }
            set { sNetAccount = value; }
        }


        /// <summary>
        /// Backed by bGLChartOfAccountsOK and false until a caller sets it, so reading it early
        /// gives false, not an error.
        /// </summary>
        public bool g_bGLChartOfAccountsOK
        {
            get { return bGLChartOfAccountsOK; }
            set { bGLChartOfAccountsOK = value; }
        }

        public int g_nRet
        {
            get { return nRet; }
            set { nRet = value; }
        }


        /// <summary>
        /// The two language file settings hold text only; no file is opened or checked when they
        /// are set.
        /// </summary>
        public string g_sSALFrmLngFile
        {
            get { return sSALFrmLngFile; }
            set { sSALFrmLngFile = value; }
        }

        public string g_sSALRepLngFile
        {
            get { return sSALRepLngFile; }
            set { sSALRepLngFile = value; }
        }

    }
}
