/*
 * Models the first/last trade status exchange as two mutable classes with identical members.
 * FirstLastTradeStatusRequest derives from EInstitutionInstructionBaseRequest and
 * FirstLastTradeStatusUMS from EInstitutionInstructionBaseReply. Each property only stores and
 * returns its field, so times, flags and IDs are neither parsed nor checked.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class FirstLastTradeStatusRequest : EInstitutionInstructionBaseRequest
    {
        int _splitID;
        public int SplitID
        {
            get { return _splitID; }
            set { _splitID = value; }
        }
        /// <summary>
        /// Both trade times are strings, so an empty or malformed time is accepted as is.
        /// </summary>
        string _firstTradeTime;
        public string FirstTradeTime
        {
            get { return _firstTradeTime; }
            set { _firstTradeTime = value; }
        }
        string _lastTradeTime;
        public string LastTradeTime
        {
            get { return _lastTradeTime; }
            set { _lastTradeTime = value; }
        }
        string _filler;

        public string Filler
        {
            get { return _filler; }
            set { _filler = value; }
        }
        int _fundManager;

        public int FundManager
        {
            get { return _fundManager; }
            set { _fundManager = value; }
        }
        /// <summary>
        /// FirstLastTrade and IsOnline are ints rather than bools or enums, so any int value is
        /// accepted. IsOnline differs in type from the string IsOnlineUMS on
        /// EOtherTerminalOrderPDUMSRepeat.
        /// </summary>
        int _firstLastTrade;

        public int FirstLastTrade
        {
            get { return _firstLastTrade; }
            set { _firstLastTrade = value; }
        }

        int _isOnline;
        public int IsOnline
        {
            get { return _isOnline; }
            set { _isOnline = value; }
        }
    }

    /// <summary>
    /// Has the same member names and types as the request. No shared type enforces this, so a
    /// member added to one class must be added to the other by hand.
    /// </summary>
    public class FirstLastTradeStatusUMS : EInstitutionInstructionBaseReply
    {
        int _splitID;

        public int SplitID
        {
            get { return _splitID; }
            set { _splitID = value; }
        }
        string _firstTradeTime;

        public string FirstTradeTime
        {
            get { return _firstTradeTime; }
            set { _firstTradeTime = value; }
        }
        string _lastTradeTime;

        public string LastTradeTime
        {
            get { return _lastTradeTime; }
            set { _lastTradeTime = value; }
        }
        string _filler;

        public string Filler
        {
            get { return _filler; }
            set { _filler = value; }
        }
        int _fundManager;

        public int FundManager
        {
            get { return _fundManager; }
            set { _fundManager = value; }
        }
        int _firstLastTrade;

        public int FirstLastTrade
        {
            get { return _firstLastTrade; }
            set { _firstLastTrade = value; }
        }

        int _isOnline;
        public int IsOnline
        {
            get { return _isOnline; }
            set { _isOnline = value; }
        }
    }
}
