/*
 * Declares plain data carriers for dealer registration and for parent and split instruction
 * requests and replies. Each member is a private backing field paired with a public get/set
 * property, and nothing else. Requests derive from one shared base request type and replies from
 * one shared base reply type, so code written against either base can accept any of these classes.
 * No member validates, converts or cross-checks another, so every value, including null strings
 * and out-of-range numbers, is stored exactly as assigned. Unset numbers read as zero and unset
 * strings as null.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    /// <summary>
    /// Holds the fields of one dealer registration request. Identity and status members are int or
    /// short, while names, contact numbers, connection addresses and rights are strings with no
    /// length or format limit enforced here.
    /// </summary>
    public class EInstDealerRegistrationRequest : EInstitutionInstructionBaseRequest
    {
        private int memberID; public int MemberID { get => memberID; set => memberID = value; }
        /// <summary>
        /// DealerID is int here but long in the registration reply. Copying a reply value back into
        /// this property needs an explicit narrowing cast, which in an unchecked context silently
        /// drops the high bits of any value above 2147483647.
        /// </summary>
        private int dealerID; public int DealerID { get => dealerID; set => dealerID = value; }
        private short userStatus; public short UserStatus { get => userStatus; set => userStatus = value; }
        private short userType; public short UserType { get => userType; set => userType = value; }
        private string instName; public string InstName { get => instName; set => instName = value; }
        private string dealerName; public string DealerName { get => dealerName; set => dealerName = value; }
        private string shortName; public string ShortName { get => shortName; set => shortName = value; }
        private string branch; public string Branch { get => branch; set => branch = value; }
        private string emailID; public string EmailID { get => emailID; set => emailID = value; }
        private string priMobileNo; public string PriMobileNo { get => priMobileNo; set => priMobileNo = value; }

        private string secondaryMobNo; public string SecondaryMobNo { get => secondaryMobNo; set => secondaryMobNo = value; }
        private string connIP1; public string ConnIP1 { get => connIP1; set => connIP1 = value; }
        private string connIP2; public string ConnIP2 { get => connIP2; set => connIP2 = value; }
        private string filler; public string Filler { get => filler; set => filler = value; }
        /// <summary>
        /// AUDFlag is a free string rather than an enum or char, so empty or multi-character text
        /// is accepted; the meaning of its values is settled wherever it is read.
        /// </summary>
        private string audFlag; public string AUDFlag { get => audFlag; set => audFlag = value; }
        private short role; public short Role { get => role; set => role = value; }
        private string sebiRegNo; public string SebiRegNo { get => sebiRegNo; set => sebiRegNo = value; }
        private string internalID; public string InternalID { get => internalID; set => internalID = value; }
        private string filler1; public string Filler1 { get => filler1; set => filler1 = value; }
        private string filler2; public string Filler2 { get => filler2; set => filler2 = value; }
        private string userRights; public string UserRights { get => userRights; set => userRights = value; }
    }
    /// <summary>
    /// ReplyCode and ReplyText are set independently, so nothing in this class ties a particular
    /// code to its text or marks a reply as success or failure.
    /// </summary>
    public class EInstDealerRegistrationResponse : EInstitutionInstructionBaseReply
    {
        private int replyCode; public int ReplyCode { get => replyCode; set => replyCode = value; }
        private string filler1; public string Filler1 { get => filler1; set => filler1 = value; }
        private string filler2; public string Filler2 { get => filler2; set => filler2 = value; }
        private string replyText; public string ReplyText { get => replyText; set => replyText = value; }
        private long dealerID; public long DealerID { get => dealerID; set => dealerID = value; }
    }
    /// <summary>
    /// Holds one parent instruction together with its running quantities, prices, audit identifiers
    /// and free-form text. Quantities use long while prices and identifiers use int, so quantities
    /// have the wider range.
    /// </summary>
    public class EInstituteParentInstructionRequest : EInstitutionInstructionBaseRequest
    {
        private short noOfRecords; public short NoOfRecords { get => noOfRecords; set => noOfRecords = value; }
        private short isOnlineUMS; public short IsOnlineUMS { get => isOnlineUMS; set => isOnlineUMS = value; }
        private int scripCode; public int ScripCode { get => scripCode; set => scripCode = value; }
        /// <summary>
        /// Quantity, PendingQuantity, TradedQuantity and DeletedQuantity are independent values.
        /// For example, Quantity 100, TradedQuantity 30 and DeletedQuantity 10 leave
        /// PendingQuantity at whatever was last assigned, not 60, unless the caller computes and
        /// sets it.
        /// </summary>
        private long quantity; public long Quantity { get => quantity; set => quantity = value; }
        private long pendingQuantity; public long PendingQuantity { get => pendingQuantity; set => pendingQuantity = value; }
        private long tradedQuantity; public long TradedQuantity { get => tradedQuantity; set => tradedQuantity = value; }
        private long deletedQuantity; public long DeletedQuantity { get => deletedQuantity; set => deletedQuantity = value; }
        /// <summary>
        /// Price and ConditionPrice are int, so only whole numbers fit. Assigning a decimal or
        /// double needs an explicit cast, and that cast truncates toward zero.
        /// </summary>
        private int price; public int Price { get => price; set => price = value; }
        private int conditionPrice; public int ConditionPrice { get => conditionPrice; set => conditionPrice = value; }
        private int parentInstructionID; public int ParentInstructionID { get => parentInstructionID; set => parentInstructionID = value; }
        private string priceCondition; public string PriceCondition { get => priceCondition; set => priceCondition = value; }
        /// <summary>
        /// BuyOrSell is a string rather than a bool or enum, so the side is whatever text the
        /// caller stores and is not checked here.
        /// </summary>
        private string buyOrSell; public string BuyOrSell { get => buyOrSell; set => buyOrSell = value; }
        private string audFlag; public string AUDFlag { get => audFlag; set => audFlag = value; }
        private string account; public string Account { get => account; set => account = value; }
        private string remarks; public string Remarks { get => remarks; set => remarks = value; }
        private string replyText; public string ReplyText { get => replyText; set => replyText = value; }
        private string filler3; public string Filler3 { get => filler3; set => filler3 = value; }
        /// <summary>
        /// IsDeleted is a string kept apart from DeletedQuantity and AUDFlag; the three can
        /// disagree because no member keeps them consistent.
        /// </summary>
        private string isDeleted; public string IsDeleted { get => isDeleted; set => isDeleted = value; }
        /// <summary>
        /// The timestamp is kept as text and never parsed, so its format is whatever the producer
        /// wrote, and comparing two values compares strings, not times.
        /// </summary>
        private string instructionTimeStamp; public string InstructionTimeStamp { get => instructionTimeStamp; set => instructionTimeStamp = value; }
        /// <summary>
        /// SplitDeletedQty is a separate long from DeletedQuantity, and no member relates the two
        /// totals.
        /// </summary>
        private long splitDeletedQty; public long SplitDeletedQty { get => splitDeletedQty; set => splitDeletedQty = value; }
        private long longFiller2; public long LongFiller2 { get => longFiller2; set => longFiller2 = value; }
        /// <summary>
        /// StopPrice and LTP share the int whole-number representation of Price, so the same cast
        /// rules apply when they are filled from fractional values.
        /// </summary>
        private int stopPrice; public int StopPrice { get => stopPrice; set => stopPrice = value; }
        private int ltp; public int LTP { get => ltp; set => ltp = value; }
        private int intFiller1; public int IntFiller1 { get => intFiller1; set => intFiller1 = value; }
        private int intFiller2; public int IntFiller2 { get => intFiller2; set => intFiller2 = value; }
        private short shortFiller1; public short ShortFiller1 { get => shortFiller1; set => shortFiller1 = value; }
        private short shortFiller2; public short ShortFiller2 { get => shortFiller2; set => shortFiller2 = value; }
        private string charFiller1; public string CharFiller1 { get => charFiller1; set => charFiller1 = value; }
        private string charFiller2; public string CharFiller2 { get => charFiller2; set => charFiller2 = value; }
        private string reason2; public string Reason2 { get => reason2; set => reason2 = value; }
        /// <summary>
        /// The four audit identifiers default to zero, so an identifier that was never filled
        /// cannot be told apart from one explicitly set to zero.
        /// </summary>
        private int createdMemberBy; public int CreatedMemberBy { get => createdMemberBy; set => createdMemberBy = value; }
        private int createdTraderBy; public int CreatedTraderBy { get => createdTraderBy; set => createdTraderBy = value; }
        private int updatedMemberBy; public int UpdatedMemberBy { get => updatedMemberBy; set => updatedMemberBy = value; }
        private int updatedTraderBy; public int UpdatedTraderBy { get => updatedTraderBy; set => updatedTraderBy = value; }
        private int fundManagerId; public int FundManagerId { get => fundManagerId; set => fundManagerId = value; }
        private int instMember; public int InstMember { get => instMember; set => instMember = value; }
        private int instTrader; public int InstTrader { get => instTrader; set => instTrader = value; }
        private int boltMember; public int BoltMember { get => boltMember; set => boltMember = value; }
        private int boltTrader; public int BoltTrader { get => boltTrader; set => boltTrader = value; }
        private string isin; public string ISIN { get => isin; set => isin = value; }
        private string executionIntimation; public string ExecutionIntimation { get => executionIntimation; set => executionIntimation = value; }
    }
    /// <summary>
    /// Reply to a parent instruction. It carries both the parent and the split instruction
    /// identifiers, and each arrives as an int with no check that they belong together.
    /// </summary>
    public class EInstituteParentInstructionResponse : EInstitutionInstructionBaseReply
    {
        private int replyCode; public int ReplyCode { get => replyCode; set => replyCode = value; }
        private int parentInstructionID; public int ParentInstructionID { get => parentInstructionID; set => parentInstructionID = value; }
        private int splitInstructionID; public int SplitInstructionID { get => splitInstructionID; set => splitInstructionID = value; }
        private string filler1; public string Filler1 { get => filler1; set => filler1 = value; }
        private string filler2; public string Filler2 { get => filler2; set => filler2 = value; }
        private string instructionTimeStamp; public string InstructionTimeStamp { get => instructionTimeStamp; set => instructionTimeStamp = value; }
        private string replyText; public string ReplyText { get => replyText; set => replyText = value; }
    }
    /// <summary>
    /// Has exactly the same members as the parent instruction reply but is a distinct type.
    /// Handlers must test the runtime type to tell the two apart, because their contents have the
    /// same shape.
    /// </summary>
    public class EInstituteSplitInstructionResponse : EInstitutionInstructionBaseReply
    {
        private int replyCode; public int ReplyCode { get => replyCode; set => replyCode = value; }
        private int parentInstructionID; public int ParentInstructionID { get => parentInstructionID; set => parentInstructionID = value; }
        private int splitInstructionID; public int SplitInstructionID { get => splitInstructionID; set => splitInstructionID = value; }
        private string filler1; public string Filler1 { get => filler1; set => filler1 = value; }
        private string filler2; public string Filler2 { get => filler2; set => filler2 = value; }
        private string instructionTimeStamp; public string InstructionTimeStamp { get => instructionTimeStamp; set => instructionTimeStamp = value; }
        private string replyText; public string ReplyText { get => replyText; set => replyText = value; }
    }
}
