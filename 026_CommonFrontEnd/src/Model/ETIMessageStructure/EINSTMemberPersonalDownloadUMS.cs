/*
 * Holds one member record of a personal download with the same id, status, name, contact and
 * connection fields as the dealer record, plus SebiRegNo and IsLoggedIn, but without role or
 * rights. It has no base type; every property is a plain wrapper, so strings start null and
 * numbers zero.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EINSTMemberPersonalDownloadUMS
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
        /// UserStatus and UserType are short codes with no named values here, so both writer and
        /// reader must agree on what each number means.
        /// </summary>
        private short _userStatus;   /// UserStatus
        public short UserStatus
        {
            get { return _userStatus; }
            set { _userStatus = value; }
        }

        private short _userType;  /// UserType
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
        /// Phone numbers are strings, so leading zeros and a leading plus sign survive as given.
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
        /// Connection IPs are stored as text without validation.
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

        private string _filler3;
        public string Filler3
        {
            get { return _filler3; }
            set { _filler3 = value; }
        }

        private string _sebiRegNo;
        public string SebiRegNo
        {
            get { return _sebiRegNo; }
            set { _sebiRegNo = value; }
        }

        /// <summary>
        /// IsLoggedIn is a string, not a bool, so any text the sender provides is kept, and code
        /// reading it must compare against the values that sender uses.
        /// </summary>
        private string _isLoggedIn;
        public string IsLoggedIn
        {
            get { return _isLoggedIn; }
            set { _isLoggedIn = value; }
        }

        /// <summary>
        /// InternalID is a string while MemberID and DealerID are ints, so it can hold values that
        /// are not numeric.
        /// </summary>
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

        private string _filler2;     /// Filler2
        public string Filler2
        {
            get { return _filler2; }
            set { _filler2 = value; }
        }
    }
}
