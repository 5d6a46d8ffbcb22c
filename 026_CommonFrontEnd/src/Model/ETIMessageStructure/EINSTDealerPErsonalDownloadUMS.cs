/*
 * Holds one dealer record of a personal download: member and dealer ids, status and type codes,
 * names, branch, contact details, two connection IPs, role and rights, an internal id and fillers.
 * The class has no base type and no logic; each property reads and writes its own field, so unset
 * strings are null and unset numbers zero.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EINSTDealerPErsonalDownloadUMS
    {
        private int _memberID;
        public int MemberID
        {
            get { return _memberID; }
            set { _memberID = value; }
        }


        private int _dealerID;
        public int DealerID
        {
            get { return _dealerID; }
            set { _dealerID = value; }
        }


        /// <summary>
        /// UserStatus and UserType are short codes with no named values here, so their meaning
        /// lives with whoever fills and reads them.
        /// </summary>
        private short _userStatus;
        /// UserStatus
        public short UserStatus
        {
            get { return _userStatus; }
            set { _userStatus = value; }
        }


        private short _userType;   /// UserType
        public short UserType
        {
            get { return _userType; }
            set { _userType = value; }
        }


        private string _instName;
        public string InstName
        {
            get { return _instName; }
            set { _instName = value; }
        }


        private string _dealerName;
        public string DealerName
        {
            get { return _dealerName; }
            set { _dealerName = value; }
        }


        private string _shortName;
        public string ShortName
        {
            get { return _shortName; }
            set { _shortName = value; }
        }


        private string _branch;
        public string Branch
        {
            get { return _branch; }
            set { _branch = value; }
        }


        private string _emailID;
        public string EmailID
        {
            get { return _emailID; }
            set { _emailID = value; }
        }


        /// <summary>
        /// Mobile numbers are strings, which keeps leading zeros and plus signs that an integer
        /// type would drop.
        /// </summary>
        private string _priMobileNo;
        public string PriMobileNo
        {
            get { return _priMobileNo; }
            set { _priMobileNo = value; }
        }


        private string _secondaryMobNo;
        public string SecondaryMobNo
        {
            get { return _secondaryMobNo; }
            set { _secondaryMobNo = value; }
        }


        /// <summary>
        /// ConnIP1 and ConnIP2 are plain strings with no address parsing, so a malformed value is
        /// stored unchanged.
        /// </summary>
        private string _connIP1;
        public string ConnIP1
        {
            get { return _connIP1; }
            set { _connIP1 = value; }
        }


        private string _connIP2;
        public string ConnIP2
        {
            get { return _connIP2; }
            set { _connIP2 = value; }
        }


        /// <summary>
        /// The filler fields carry no meaning in this class and are passed through exactly as set.
        /// </summary>
        private string _filler3;
        public string Filler3
        {
            get { return _filler3; }
            set { _filler3 = value; }
        }


        private short _role;
        public short Role
        {
            get { return _role; }
            set { _role = value; }
        }


        /// <summary>
        /// Rights as an int and UserRights as a string are stored side by side with no conversion,
        /// so keeping them consistent is up to the code that sets them.
        /// </summary>
        private int _rights;
        public int Rights
        {
            get { return _rights; }
            set { _rights = value; }
        }


        private string _internalID;
        public string InternalID
        {
            get { return _internalID; }
            set { _internalID = value; }
        }


        private string _filler1;     /// Filler1
        public string Filler1
        {
            get { return _filler1; }
            set { _filler1 = value; }
        }


        private string _filler2;       /// Filler2
        public string Filler2
        {
            get { return _filler2; }
            set { _filler2 = value; }
        }

        private string _userRights;
        public string UserRights
        {
            get { return _userRights; }
            set { _userRights = value; }
        }
    }
}
