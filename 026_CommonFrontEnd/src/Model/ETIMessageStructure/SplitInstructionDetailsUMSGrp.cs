/*
 * Holds one split instruction's values as a flat record: IDs and member or trader numbers, timing
 * and volume settings, quantities, string flags and texts, filler slots, creator and updater
 * identities, trade times and two first-volume figures. Every property is a plain getter and
 * setter over a single private field with no checks, so values are stored exactly as assigned.
 * Instances start with numbers at zero and strings null. SplitInstructionDetailsUMS keeps a list
 * of object that can hold instances of this type, but its element type does not limit it to them.
 */
namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class SplitInstructionDetailsUMSGrp
    {
        /// <summary>
        /// Field names differ from their properties, for example ParentInstID backs
        /// ParentInstructionID and Scrip_Code backs ScripCode, so search by property name to find
        /// callers and by field name to find the storage.
        /// </summary>
        private int ParentInstID;
        private int SplitInstID;
        private int Scrip_Code;
        /// <summary>
        /// DiscQty is an int while Qty is a long, so a disclosed quantity cannot exceed
        /// 2,147,483,647 even where Quantity can.
        /// </summary>
        private int DiscQty;
        /// <summary>
        /// Duration and interval are plain ints; no unit or range is defined or checked here.
        /// </summary>
        private int duration;
        private int interval;
        /// <summary>
        /// MaxVol is an int stored apart from the string flag IsMaximumVolume, so setting MaxVolume
        /// does not change IsMaxVolume.
        /// </summary>
        private int MaxVol;
        /// <summary>
        /// CondPrice, like the other price fields here, is an int with no fractional part.
        /// </summary>
        private int CondPrice;
        private int InstMemberID;
        private int InstTraderID;
        private int BoltMemberID;
        private int BoltTraderID;
        /// <summary>
        /// filler3 and RetenType are shorts, so an int over 32,767 must be cast and wraps, for
        /// example 40,000 becomes -25,536.
        /// </summary>
        private short filler3;
        private short RetenType;
        /// <summary>
        /// Quantity, split incremental, accepted, deleted and traded quantities are independent
        /// longs; no sum or ordering among them is checked.
        /// </summary>
        private long Qty;
        private long SplitIncrQty;
        private long AccQty;
        private long DeletedQty;
        private long TradedQty;
        /// <summary>
        /// IsStartTime, IsEndTimeEOD and IsEndTimeCustom are independent strings; nothing stops two
        /// end-time flags being set together or ties them to StartTime and EndTime.
        /// </summary>
        private string IsStartTm;
        private string IsEndTmEOD;
        private string IsEndTmCustom;
        private string IsMaximumVolume;
        /// <summary>
        /// IsOnlineUMS, IsManualInstruction and IsDeleted hold strings rather than bool, so any
        /// text, or null, is accepted.
        /// </summary>
        private string isOnlineUMS;
        private string PriceCond;
        private string InstType;
        private string BuyOrSellFlag;
        /// <summary>
        /// copyParentInst is a string flag read back as stored; setting it copies nothing from any
        /// parent record.
        /// </summary>
        private string copyParentInst;
        private string audFlag;
        private string IsManualInst;
        /// <summary>
        /// Start and end times are unparsed strings, so no check ensures the end comes after the
        /// start.
        /// </summary>
        private string startTime;
        private string endTime;
        /// <summary>
        /// AccountID backs the public Account property.
        /// </summary>
        private string AccountID;
        private string instruction;
        private string replyText;
        private string filler4;
        /// <summary>
        /// InstTimeStamp backs InstructionTimeStamp and InstStatus backs InstructionStatus; both
        /// are free text.
        /// </summary>
        private string InstTimeStamp;
        private string isDeleted;
        private string InstStatus;
        /// <summary>
        /// The two long fillers are stored independently of every quantity field.
        /// </summary>
        private long longFiller1;
        private long longFiller2;
        /// <summary>
        /// stopPrice and IntLTP are ints with no fractional part; IntLTP backs the public LTP
        /// property.
        /// </summary>
        private int stopPrice;
        private int IntLTP;
        private int intFiller1;
        private int intFiller2;
        /// <summary>
        /// AutoRecallStat backs AutoRecallStatus and ShFiller2 backs ShortFiller2; both are shorts.
        /// </summary>
        private short AutoRecallStat;
        private short ShFiller2;
        private string charFiller1;
        private string charFiller2;
        private string reason2;
        /// <summary>
        /// Creator and updater identities are two separate int pairs, so setting the updater values
        /// leaves the creator values unchanged.
        /// </summary>
        private int createdMemberBy;
        private int createdTraderBy;
        private int updatedMemberBy;
        private int updatedTraderBy;
        private int fundManagerId;
        /// <summary>
        /// First and last trade times are unparsed strings, so their order is not checked.
        /// </summary>
        private string firstTradeTime;
        private string lastTradeTime;
        private string isin;
        /// <summary>
        /// strRejectionReason backs RejectionReason and starts null.
        /// </summary>
        private string strRejectionReason;
        /// <summary>
        /// The two first-volume figures are independent longs, neither computed from the quantities
        /// above.
        /// </summary>
        private long mktVolZALVITRO_First;
        private long mktVolNSE_First;

        public int ParentInstructionID
        {
            get { return ParentInstID; }
            set { ParentInstID = value; }
        }
        public int SplitInstructionID
        {
            get { return SplitInstID; }
            set { SplitInstID = value; }
        }
        public int ScripCode
        {
            get { return Scrip_Code; }
            set { Scrip_Code = value; }
        }
        public int DisclosedQuantity
        {
            get { return DiscQty; }
            set { DiscQty = value; }
        }
        /// <summary>
        /// Getters written with this. and without it return the same field; the prefix makes no
        /// difference.
        /// </summary>
        public int Duration
        {
            get { return this.duration; }
            set { duration = value; }
        }
        public int Interval
        {
            get { return this.interval; }
            set { interval = value; }
        }
        public int MaxVolume
        {
            get { return this.MaxVol; }
            set { MaxVol = value; }
        }
        public int ConditionPrice
        {
            get { return this.CondPrice; }
            set { CondPrice = value; }
        }
        public int InstMember
        {
            get { return this.InstMemberID; }
            set { InstMemberID = value; }
        }
        public int InstTrader
        {
            get { return this.InstTraderID; }
            set { InstTraderID = value; }
        }
        public int BoltMember
        {
            get { return this.BoltMemberID; }
            set { BoltMemberID = value; }
        }
        public int BoltTrader
        {
            get { return this.BoltTraderID; }
            set { BoltTraderID = value; }
        }
        public short Filler3
        {
            get { return this.filler3; }
            set { filler3 = value; }
        }
        public short RetentionType
        {
            get { return this.RetenType; }
            set { RetenType = value; }
        }
        public long Quantity
        {
            get { return this.Qty; }
            set { Qty = value; }
        }
        /// <summary>
        /// SplitIncreamentalQuantity is spelled as declared, and code binding to it by name must
        /// use that spelling.
        /// </summary>
        public long SplitIncreamentalQuantity
        {
            get { return this.SplitIncrQty; }
            set { SplitIncrQty = value; }
        }
        public long AcceptedQuantity
        {
            get { return this.AccQty; }
            set { AccQty = value; }
        }
        public long DeletedQuantity
        {
            get { return this.DeletedQty; }
            set { DeletedQty = value; }
        }
        public long TradedQuantity
        {
            get { return this.TradedQty; }
            set { TradedQty = value; }
        }
        public string IsStartTime
        {
            get { return this.IsStartTm; }
            set { IsStartTm = value; }
        }
        public string IsEndTimeEOD
        {
            get { return this.IsEndTmEOD; }
            set { IsEndTmEOD = value; }
        }
        public string IsEndTimeCustom
        {
            get { return this.IsEndTmCustom; }
            set { IsEndTmCustom = value; }
        }
        /// <summary>
        /// IsMaxVolume reads the IsMaximumVolume field, not MaxVol.
        /// </summary>
        public string IsMaxVolume
        {
            get { return IsMaximumVolume; }
            set { IsMaximumVolume = value; }
        }
        public string IsOnlineUMS
        {
            get { return this.isOnlineUMS; }
            set { isOnlineUMS = value; }
        }
        public string PriceCondition
        {
            get { return this.PriceCond; }
            set { PriceCond = value; }
        }
        public string InstructionType
        {
            get { return this.InstType; }
            set { InstType = value; }
        }
        public string BuyOrSell
        {
            get { return this.BuyOrSellFlag; }
            set { BuyOrSellFlag = value; }
        }
        public string CopyParentInst
        {
            get { return this.copyParentInst; }
            set { copyParentInst = value; }
        }
        public string AUDFlag
        {
            get { return this.audFlag; }
            set { audFlag = value; }
        }
        public string IsManualInstruction
        {
            get { return this.IsManualInst; }
            set { IsManualInst = value; }
        }
        public string StartTime
        {
            get { return this.startTime; }
            set { startTime = value; }
        }
        public string EndTime
        {
            get { return this.endTime; }
            set { endTime = value; }
        }
        /// <summary>
        /// Account returns AccountID as last set.
        /// </summary>
        public string Account
        {
            get { return this.AccountID; }
            set { AccountID = value; }
        }
        public string Instruction
        {
            get { return this.instruction; }
            set { instruction = value; }
        }
        public string ReplyText
        {
            get { return this.replyText; }
            set { replyText = value; }
        }
        public string Filler4
        {
            get { return this.filler4; }
            set { filler4 = value; }
        }
        public string InstructionTimeStamp
        {
            get { return this.InstTimeStamp; }
            set { InstTimeStamp = value; }
        }
        public string IsDeleted
        {
            get { return this.isDeleted; }
            set { isDeleted = value; }
        }
        public string InstructionStatus
        {
            get { return this.InstStatus; }
            set { InstStatus = value; }
        }
        public long LongFiller1
        {
            get { return this.longFiller1; }
            set { longFiller1 = value; }
        }
        public long LongFiller2
        {
            get { return this.longFiller2; }
            set { longFiller2 = value; }
        }
        public int StopPrice
        {
            get { return this.stopPrice; }
            set { stopPrice = value; }
        }
        /// <summary>
        /// LTP returns IntLTP as last set, 0 on a fresh instance.
        /// </summary>
        public int LTP
        {
            get { return this.IntLTP; }
            set { IntLTP = value; }
        }
        public int IntFiller1
        {
            get { return this.intFiller1; }
            set { intFiller1 = value; }
        }
        public int IntFiller2
        {
            get { return this.intFiller2; }
            set { intFiller2 = value; }
        }
        /// <summary>
        /// AutoRecallStatus stores any short with no list of allowed values here.
        /// </summary>
        public short AutoRecallStatus
        {
            get { return this.AutoRecallStat; }
            set { AutoRecallStat = value; }
        }
        public short ShortFiller2
        {
            get { return this.ShFiller2; }
            set { ShFiller2 = value; }
        }
        public string CharFiller1
        {
            get { return this.charFiller1; }
            set { charFiller1 = value; }
        }
        public string CharFiller2
        {
            get { return this.charFiller2; }
            set { charFiller2 = value; }
        }
        public string Reason2
        {
            get { return this.reason2; }
            set { reason2 = value; }
        }
        public int CreatedMemberBy
        {
            get { return this.createdMemberBy; }
            set { createdMemberBy = value; }
        }
        public int CreatedTraderBy
        {
            get { return this.createdTraderBy; }
            set { createdTraderBy = value; }
        }
        public int UpdatedMemberBy
        {
            get { return this.updatedMemberBy; }
            set { updatedMemberBy = value; }
        }
        public int UpdatedTraderBy
        {
            get { return this.updatedTraderBy; }
            set { updatedTraderBy = value; }
        }
        public int FundManagerId
        {
            get { return this.fundManagerId; }
            set { fundManagerId = value; }
        }
        public string FirstTradeTime
        {
            get { return firstTradeTime; }
            set { firstTradeTime = value; }
        }
        public string LastTradeTime
        {
            get { return lastTradeTime; }
            set { lastTradeTime = value; }
        }
        public string ISIN
        {
            get { return isin; }
            set { isin = value; }
        }

        /// <summary>
        /// RejectionReason returns strRejectionReason unchanged, null until set.
        /// </summary>
        public string RejectionReason
        {
            get { return strRejectionReason; }
            set { strRejectionReason = value; }
        }

        /// <summary>
        /// MktVolZALVITRO_First returns its long field exactly as stored.
        /// </summary>
        public long MktVolZALVITRO_First
        {
            get { return mktVolZALVITRO_First; }
            set { mktVolZALVITRO_First = value; }
        }

        /// <summary>
        /// MktVolNSE_First is independent of MktVolZALVITRO_First; setting one leaves the other as
        /// it was.
        /// </summary>
        public long MktVolNSE_First
        {
            get { return mktVolNSE_First; }
            set { mktVolNSE_First = value; }
        }
    }
}
