/*
 * Extends the base request with one position's values: a record count, instruction and trade IDs,
 * member, trader and customer numbers, transaction figures, market volumes, and string fields for
 * type, side, client, timestamps and remarks. Every property is a direct getter and setter over
 * one private field, with no conversion or range check. Unset numbers read as zero and unset
 * strings as null. Values that look related, such as quantity, rate and trade value, are stored
 * separately and never computed from one another here.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EOtherTerminalPositionRequest : EInstitutionInstructionBaseRequest
    {
        /// <summary>
        /// NoOfRecords is a short, so it holds -32,768 to 32,767; nothing here ties it to any other
        /// field.
        /// </summary>
        private short iint_NoOfRecords;
        private short iint_Filler;
        /// <summary>
        /// SplitInstructionID and ParentInstructionID are independent ints; setting one never fills
        /// the other.
        /// </summary>
        private int iint_SplitInstructionID;
        private int iint_ParentInstructionID;
        private int iint_ScripCode;
        /// <summary>
        /// TradeID is an int while TransactionID is a long, so their ranges differ: TradeID cannot
        /// exceed 2,147,483,647.
        /// </summary>
        private int iint_TradeID;
        /// <summary>
        /// AvgRate is an int with no fractional part.
        /// </summary>
        private int iint_AvgRate;
        private int iint_IntFiller;
        private int iint_TransactionTag;
        /// <summary>
        /// CustCode is an int and ClientID is a string; they are separate fields, and setting one
        /// does not change the other.
        /// </summary>
        private int iint_CustCode;
        /// <summary>
        /// The Inst and Bolt member and trader numbers are four independent ints.
        /// </summary>
        private int iint_InstMember;
        private int iint_InstTrader;
        private int iint_BoltMember;
        private int iint_BoltTrader;
        private int iint_UniqueIdentifierID;
        private long iint_TransactionID;
        private long iint_IncrementalQty;
        /// <summary>
        /// TradeValue is stored as given and not computed from Qty and AvgRate, so a caller that
        /// sets Qty 10 and AvgRate 500 must also set TradeValue, for example to 5000, if it needs
        /// it.
        /// </summary>
        private long iint_Qty;
        private long iint_TradeValue;
        /// <summary>
        /// IncrementalValue and IncrementalQty are separate longs; neither follows from the other
        /// or from TradeValue and Qty.
        /// </summary>
        private long iint_IncrementalValue;
        /// <summary>
        /// MarketVolOT, OTPMarketVol and IncrOTPMarketVol are three independent longs; none is
        /// derived from another.
        /// </summary>
        private long iint_MarketVolOT;
        private long iint_OTPMarketVol;
        private long iint_IncrOTPMarketVol;
        /// <summary>
        /// CuTrdQty is a long stored apart from Qty and IncrementalQty.
        /// </summary>
        private long iint_CuTrdQty;
        private int iint_IntFiller1;
        private int iint_FundManageID;
        private short iint_ShortFiller1;
        private short iint_ShortFiller2;
        /// <summary>
        /// CAClass is a short with no list of allowed values here.
        /// </summary>
        private short iint_CAClass;
        private short iint_Filler1;
        /// <summary>
        /// Transaction type, side, flag and client fields are strings with no format or length
        /// checks.
        /// </summary>
        private string iint_TransactionType;
        private string iint_BuyOrSell;
        private string iint_AUDFlag;
        private string iint_CharFiller;
        private string iint_ClientID;
        /// <summary>
        /// Order and instruction timestamps are two separate strings, neither parsed, so no order
        /// between them is checked.
        /// </summary>
        private string iint_OrderTimeStamp;
        private string iint_InstructionTimeStamp;
        private string iint_Remarks;
        /// <summary>
        /// GeneratedFrom is free text; this class reads nothing from it.
        /// </summary>
        private string iint_GeneratedFrom;

        public short NoOfRecords
        {
            get { return iint_NoOfRecords; }
            set { iint_NoOfRecords = value; }
        }
        public short Filler
        {
            get { return iint_Filler; }
            set { iint_Filler = value; }
        }
        public int SplitInstructionID
        {
            get { return iint_SplitInstructionID; }
            set { iint_SplitInstructionID = value; }
        }
        public int ParentInstructionID
        {
            get { return iint_ParentInstructionID; }
            set { iint_ParentInstructionID = value; }
        }
        public int ScripCode
        {
            get { return iint_ScripCode; }
            set { iint_ScripCode = value; }
        }
        public int TradeID
        {
            get { return iint_TradeID; }
            set { iint_TradeID = value; }
        }
        public int AvgRate
        {
            get { return iint_AvgRate; }
            set { iint_AvgRate = value; }
        }
        public int IntFiller
        {
            get { return iint_IntFiller; }
            set { iint_IntFiller = value; }
        }
        public int TransactionTag
        {
            get { return iint_TransactionTag; }
            set { iint_TransactionTag = value; }
        }
        public int CustCode
        {
            get { return iint_CustCode; }
            set { iint_CustCode = value; }
        }
        public int InstMember
        {
            get { return iint_InstMember; }
            set { iint_InstMember = value; }
        }
        public int InstTrader
        {
            get { return iint_InstTrader; }
            set { iint_InstTrader = value; }
        }
        public int BoltMember
        {
            get { return iint_BoltMember; }
            set { iint_BoltMember = value; }
        }
        public int BoltTrader
        {
            get { return iint_BoltTrader; }
            set { iint_BoltTrader = value; }
        }
        public int UniqueIdentifierID
        {
            get { return iint_UniqueIdentifierID; }
            set { iint_UniqueIdentifierID = value; }
        }
        public long TransactionID
        {
            get { return iint_TransactionID; }
            set { iint_TransactionID = value; }
        }
        public long IncrementalQty
        {
            get { return iint_IncrementalQty; }
            set { iint_IncrementalQty = value; }
        }
        public long Qty
        {
            get { return iint_Qty; }
            set { iint_Qty = value; }
        }
        /// <summary>
        /// TradeValue returns iint_TradeValue exactly as last set, with no recalculation on read.
        /// </summary>
        public long TradeValue
        {
            get { return iint_TradeValue; }
            set { iint_TradeValue = value; }
        }
        public long IncrementalValue
        {
            get { return iint_IncrementalValue; }
            set { iint_IncrementalValue = value; }
        }
        public long MarketVolOT
        {
            get { return iint_MarketVolOT; }
            set { iint_MarketVolOT = value; }
        }
        public long OTPMarketVol
        {
            get { return iint_OTPMarketVol; }
            set { iint_OTPMarketVol = value; }
        }
        public long IncrOTPMarketVol
        {
            get { return iint_IncrOTPMarketVol; }
            set { iint_IncrOTPMarketVol = value; }
        }
        public long CuTrdQty
        {
            get { return iint_CuTrdQty; }
            set { iint_CuTrdQty = value; }
        }
        public int IntFiller1
        {
            get { return iint_IntFiller1; }
            set { iint_IntFiller1 = value; }
        }
        public int FundManageID
        {
            get { return iint_FundManageID; }
            set { iint_FundManageID = value; }
        }
        public short ShortFiller1
        {
            get { return iint_ShortFiller1; }
            set { iint_ShortFiller1 = value; }
        }
        public short ShortFiller2
        {
            get { return iint_ShortFiller2; }
            set { iint_ShortFiller2 = value; }
        }
        public short CAClass
        {
            get { return iint_CAClass; }
            set { iint_CAClass = value; }
        }
        public short Filler1
        {
            get { return iint_Filler1; }
            set { iint_Filler1 = value; }
        }
        public string TransactionType
        {
            get { return iint_TransactionType; }
            set { iint_TransactionType = value; }
        }
        public string BuyOrSell
        {
            get { return iint_BuyOrSell; }
            set { iint_BuyOrSell = value; }
        }
        public string AUDFlag
        {
            get { return iint_AUDFlag; }
            set { iint_AUDFlag = value; }
        }
        public string CharFiller
        {
            get { return iint_CharFiller; }
            set { iint_CharFiller = value; }
        }
        public string ClientID
        {
            get { return iint_ClientID; }
            set { iint_ClientID = value; }
        }
        public string OrderTimeStamp
        {
            get { return iint_OrderTimeStamp; }
            set { iint_OrderTimeStamp = value; }
        }
        public string InstructionTimeStamp
        {
            get { return iint_InstructionTimeStamp; }
            set { iint_InstructionTimeStamp = value; }
        }
        public string Remarks
        {
            get { return iint_Remarks; }
            set { iint_Remarks = value; }
        }
        /// <summary>
        /// GeneratedFrom returns its field as stored, null on a fresh instance.
        /// </summary>
        public string GeneratedFrom
        {
            get { return iint_GeneratedFrom; }
            set { iint_GeneratedFrom = value; }
        }
    }
}
