/*
 * Holds one set of employee filter and sort values as a plain data object. Each public property
 * reads or writes exactly one private field, with no validation, trimming or change notification.
 * Strings are null and the int sort value is 0 until they are set. ClearValues resets every field
 * and puts empty strings rather than null into the text fields, so code that tests for a blank
 * filter should accept both null and empty.
 */
namespace landeTia
{
    /// <summary>
    /// Employee filters that need to be stored/retrieved per user. 
    /// </summary>
    public  class SALEmpFilters
    {
        #region private string values
        /// <summary>
        /// ShortName for the address
        /// </summary>
        private string sSHName;
        /// <summary>
        /// For name filtering
        /// </summary>
        private string sName;
        /// <summary>
        /// For filtering enployees with a particular surname.
        /// </summary>
        private string sLastName;
        /// <summary>
        /// Each backing field below is reached only through its property in the next region, where
        /// the names differ as noted there, and each one must also be reset in ClearValues.
        /// </summary>
        private string sZipCode;
        private string sPlace;
        private string sAdrsNr;
        private string sSearch;
        private string sKeyword;
        private string sMembership;
        private string sTempFilter;
        /// <summary>
        /// Numeric sort value exposed as SortOrder; it is separate from the text sort value sSort,
        /// and this class never keeps the two in step.
        /// </summary>
        private int lSort;
        private string sAdrs1;
        private string sAdrs2;
        private string sAdrs3;
        private string sAdrs4;
        private string sEmail;
        private string sWebsite;
        private string sSort;
        #endregion
        #region properties to handle the private variables
        /// <summary>
        /// Reads and writes sSHName; a value is stored exactly as given, so null passes through
        /// unchanged.
        /// </summary>
        public string ShortName
        {
            get
            {
                return sSHName;

            }
            set
            {
                this.sSHName = value;
            }
        }
        public string Name
        {
            get
            {
                return sName;

            }
            set
            {
                this.sName = value;
            }
        }
        public string LastName
        {
            get
            {
                return sLastName;

            }
            set
            {
                this.sLastName = value;
            }
        }

        public string ZipCode
        {
            get
            {
                return sZipCode;

            }
            set
            {
                this.sZipCode = value;
            }
        }
        public string Place
        {
            get
            {
                return sPlace;

            }
            set
            {
                this.sPlace = value;
            }
        }

        /// <summary>
        /// Backed by sAdrsNr; the address number is kept as text, not as a number.
        /// </summary>
        public string AddressNr
        {
            get
            {
                return sAdrsNr;

            }
            set
            {
                this.sAdrsNr = value;
            }
        }
        public string SearchField
        {
            get
            {
                return sSearch;

            }
            set
            {
                this.sSearch = value;
            }
        }
        public string Keyword
        {
            get
            {
                return sKeyword;

            }
            set
            {
                this.sKeyword = value;
            }
        }
        public string Membership
        {
            get
            {
                return sMembership;

            }
            set
            {
                this.sMembership = value;
            }
        }

        /// <summary>
        /// Backed by sTempFilter, so the filter text lives in that field; ClearValues empties it
        /// with the rest.
        /// </summary>
        public string FilterDefinition
        {
            get
            {
                return sTempFilter;

            }
            set
            {
                this.sTempFilter = value;
            }
        }

        /// <summary>
        /// Backed by lSort; ClearValues resets it to 0, which is also its value on a new instance.
        /// </summary>
        public int SortOrder
        {
            get
            {
                return lSort;

            }
            set
            {
                this.lSort = value;
            }
        }


        public string Address1
        {
            get
            {
                return sAdrs1;

            }
            set
            {
                this.sAdrs1 = value;
            }
        }

        public string Address2
        {
            get
            {
                return sAdrs2;

            }
            set
            {
                this.sAdrs2 = value;
            }
        }

        public string Address3
        {
            get
            {
                return sAdrs3;

            }
            set
            {
                this.sAdrs3 = value;
            }
        }

        public string Address4
        {
            get
            {
                return sAdrs4;

            }
            set
            {
                this.sAdrs4 = value;
            }
        }

        public string Email
        {
            get
            {
                return sEmail;

            }
            set
            {
                this.sEmail = value;
            }
        }

        public string Website
        {
            get
            {
                return sWebsite;

            }
            set
            {
                this.sWebsite = value;
            }
        }

        /// <summary>
        /// Text sort setting backed by sSort; it is independent of SortOrder, so setting one leaves
        /// the other as it was.
        /// </summary>
        public string Sort
        {
            get
            {
                return sSort;

            }
            set
            {
                this.sSort = value;
            }
        }

        #endregion

        /// <summary>
        /// Returns every field to a blank state in one call: the 17 text fields become empty
        /// strings and the int sort becomes 0. For example, after ShortName = "AB" and SortOrder =
        /// 3, a call leaves ShortName returning "" and SortOrder returning 0. A field added to the
        /// class keeps its old value unless it is added here too.
        /// </summary>
        public void ClearValues()
        {
            sSHName = "";
            sName = "";
            sLastName = "";
            sZipCode = "";
            sPlace = "";
            sAdrsNr = "";
            sSearch = "";
            sKeyword = "";
            sMembership = "";
            sTempFilter = "";
            lSort = 0;
            sAdrs1 = "";
            sAdrs2 = "";
            sAdrs3 = "";
            sAdrs4 = "";
            sEmail = "";
            sWebsite = "";
            sSort = "";
        }


    }
}
