/*
 * Carries one parent instruction as a flat record: identifiers and member or trader numbers as
 * int, quantity figures as long, and flags, texts and timestamps as string. Each property reads
 * and writes exactly one private field, with no validation, conversion or events, so any value is
 * stored as given, including negative numbers and null strings. A new instance starts with every
 * number at zero and every string null until a caller sets it. The class declares no base type and
 * has no behavior beyond this storage.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EInstitutePersonalDownloadParentInstruction
    {
        /// <summary>
        /// The iint_ prefix is used on fields of every type here (int, long, short and string), so
        /// the declared type, not the prefix, decides what each field holds.
        /// </summary>
        private int iint_ScripCode;
        /// <summary>
        /// Quantities are long, so a value above the int limit of 2,147,483,647, such as
        /// 3,000,000,000, fits without overflow.
        /// </summary>
        private long iint_Quantity;
        /// <summary>
        /// Pending, traded and deleted quantities are stored independently of Quantity and of each
        /// other. Nothing here checks any relation among them, so a caller that needs one must keep
        /// it itself.
        /// </summary>
        private long iint_PendingQuantity;
        private long iint_TradedQuantity;
        private long iint_DeletedQuantity;
        /// <summary>
        /// Prices are int and carry no fractional part, so a value such as 12.5 cannot be stored in
        /// this field as it is.
        /// </summary>
        private int iint_Price;
        private int iint_ConditionPrice;
        private int iint_ParentInstructionID;
        private int iint_Filler1;
        private int iint_Filler2;
        /// <summary>
        /// Price condition, side, flag, account and text values are strings with no length or
        /// content checks, so a single letter and a long text are both accepted.
        /// </summary>
        private string iint_PriceCondition;
        private string iint_BuyOrSell;
        private string iint_AUDFlag;
        private string iint_Account;
        private string iint_Remarks;
        private string iint_ReplyText;
        private string iint_Filler3;
        private string iint_IsDeleted;
        /// <summary>
        /// The timestamp stays a string and is never parsed here, so its format is whatever the
        /// code that fills it supplies.
        /// </summary>
        private string iint_InstructionTimeStamp;
        /// <summary>
        /// Split deleted and split incremental quantities are separate longs; neither is derived
        /// from DeletedQuantity or Quantity.
        /// </summary>
        private long iint_SplitDeletedQty;
        private long iint_SplitIncrementalQty;
        private int iint_StopPrice;
        private int iint_LTP;
        private int iint_SplitInstructionID;
        private int iint_IntFiller2;
        /// <summary>
        /// The short filler slots hold -32,768 to 32,767; setting one leaves every other field
        /// unchanged.
        /// </summary>
        private short iint_ShortFiller1;
        private short iint_ShortFiller2;
        private string iint_CharFiller1;
        private string iint_CharFiller2;
        private string iint_Reason2;
        /// <summary>
        /// Creator and updater identities are two separate int pairs, so setting UpdatedMemberBy
        /// and UpdatedTraderBy leaves CreatedMemberBy and CreatedTraderBy as they were.
        /// </summary>
        private int iint_CreatedMemberBy;
        private int iint_CreatedTraderBy;
        private int iint_UpdatedMemberBy;
        private int iint_UpdatedTraderBy;
        private int iint_FundManagerId;
        /// <summary>
        /// The Inst and Bolt member and trader numbers are four independent ints; none is filled
        /// from another.
        /// </summary>
        private int iint_InstMember;
        private int iint_InstTrader;
        private int iint_BoltMember;
        private int iint_BoltTrader;
        private string iint_ISIN;
        private string iint_ExecutionIntimation;

        /// <summary>
        /// Every property below returns its field from the getter and overwrites it in the setter,
        /// so reading straight after a write returns the written value.
        /// </summary>
        public int ScripCode
        {
            get { return iint_ScripCode; }
            set { iint_ScripCode = value; }
        }
        public long Quantity
        {
            get { return iint_Quantity; }
            set { iint_Quantity = value; }
        }
        public long PendingQuantity
        {
            get { return iint_PendingQuantity; }
            set { iint_PendingQuantity = value; }
        }
        public long TradedQuantity
        {
            get { return iint_TradedQuantity; }
            set { iint_TradedQuantity = value; }
        }
        public long DeletedQuantity
        {
            get { return iint_DeletedQuantity; }
            set { iint_DeletedQuantity = value; }
        }
        public int Price
        {
            get { return iint_Price; }
            set { iint_Price = value; }
        }
        public int ConditionPrice
        {
            get { return iint_ConditionPrice; }
            set { iint_ConditionPrice = value; }
        }
        public int ParentInstructionID
        {
            get { return iint_ParentInstructionID; }
            set { iint_ParentInstructionID = value; }
        }
        public int Filler1
        {
            get { return iint_Filler1; }
            set { iint_Filler1 = value; }
        }
        public int Filler2
        {
            get { return iint_Filler2; }
            set { iint_Filler2 = value; }
        }
        public string PriceCondition
        {
            get { return iint_PriceCondition; }
            set { iint_PriceCondition = value; }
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
        public string Account
        {
            get { return iint_Account; }
            set { iint_Account = value; }
        }
        public string Remarks
        {
            get { return iint_Remarks; }
            set { iint_Remarks = value; }
        }
        public string ReplyText
        {
            get { return iint_ReplyText; }
            set { iint_ReplyText = value; }
        }
        public string Filler3
        {
            get { return iint_Filler3; }
            set { iint_Filler3 = value; }
        }
        public string IsDeleted
        {
            get { return iint_IsDeleted; }
            set { iint_IsDeleted = value; }
        }
        public string InstructionTimeStamp
        {
            get { return iint_InstructionTimeStamp; }
            set { iint_InstructionTimeStamp = value; }
        }
        public long SplitDeletedQty
        {
            get { return iint_SplitDeletedQty; }
            set { iint_SplitDeletedQty = value; }
        }
        public long SplitIncrementalQty
        {
            get { return iint_SplitIncrementalQty; }
            set { iint_SplitIncrementalQty = value; }
        }
        public int StopPrice
        {
            get { return iint_StopPrice; }
            set { iint_StopPrice = value; }
        }
        public int LTP
        {
            get { return iint_LTP; }
            set { iint_LTP = value; }
        }
        public int SplitInstructionID
        {
            get { return iint_SplitInstructionID; }
            set { iint_SplitInstructionID = value; }
        }
        public int IntFiller2
        {
            get { return iint_IntFiller2; }
            set { iint_IntFiller2 = value; }
        }
        /// <summary>
        /// Assigning an int to this short property needs an explicit cast, which wraps in the
        /// default unchecked context, so 40,000 becomes -25,536.
        /// </summary>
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
        public string CharFiller1
        {
            get { return iint_CharFiller1; }
            set { iint_CharFiller1 = value; }
        }
        public string CharFiller2
        {
            get { return iint_CharFiller2; }
            set { iint_CharFiller2 = value; }
        }
        public string Reason2
        {
            get { return iint_Reason2; }
            set { iint_Reason2 = value; }
        }
        public int CreatedMemberBy
        {
            get { return iint_CreatedMemberBy; }
            set { iint_CreatedMemberBy = value; }
        }
        public int CreatedTraderBy
        {
            get { return iint_CreatedTraderBy; }
            set { iint_CreatedTraderBy = value; }
        }
        public int UpdatedMemberBy
        {
            get { return iint_UpdatedMemberBy; }
            set { iint_UpdatedMemberBy = value; }
        }
        public int UpdatedTraderBy
        {
            get { return iint_UpdatedTraderBy; }
            set { iint_UpdatedTraderBy = value; }
        }
        public int FundManagerId
        {
            get { return iint_FundManagerId; }
            set { iint_FundManagerId = value; }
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
        /// <summary>
        /// ISIN is a plain string; no length or format check is made when it is set.
        /// </summary>
        public string ISIN
        {
            get { return iint_ISIN; }
            set { iint_ISIN = value; }
        }
        public string ExecutionIntimation
        {
            get { return iint_ExecutionIntimation; }
            set { iint_ExecutionIntimation = value; }
        }
    }
}
