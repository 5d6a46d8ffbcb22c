/*
 * Defines the records for parent instructions and the split instructions taken from them, joined
 * by ParentInstructionID. The two Details classes are plain data with no notification, while
 * ParentQuickSplitModel and SplitBulkChangeModel inherit BaseViewModel and call
 * NotifyPropertyChanged from most setters so bound views refresh. Prices and most quantities are
 * held as strings, leaving parsing and checks to callers, while traded and deleted amounts are
 * longs. Setting ParentQuickSplitModel.TotalValue also calls into the ParentQuickSplitVM
 * singleton.
 */
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.Model.Institution
{
    /// <summary>
    /// Plain record of a parent instruction; no setter checks or notifies, so a view bound to it
    /// does not see later changes.
    /// </summary>
    public class ParentInstructionDetails
    {
        public int ParentInstructionID { get; set; }
        public string BuyOrSell { get; set; }
        public string ScripID { get; set; }
        public string ScripCode { get; set; }
        public string Price { get; set; }
        public string Quantity { get; set; }
        /// <summary>
        /// Quantity and PendingQuantity are strings while the traded and deleted amounts below are
        /// longs, and nothing here keeps pending equal to quantity minus traded and deleted.
        /// </summary>
        public string PendingQuantity { get; set; }
        public long TradedQuantity { get; set; }
        public long DeletedQuantity { get; set; }
        public bool IsDeleted { get; set; }
        /// <summary>
        /// ConditionPrice holds the price for this condition as text; the two are set independently
        /// and nothing ties one to the other.
        /// </summary>
        public PriceConditionType PriceCondition { get; set; }
        public string ConditionPrice { get; set; }
        public string Account { get; set; }
        public string Remarks { get; set; }
        public string LastUpdated { get; set; }
        public int UserId { get; set; }
        public int DealerId { get; set; }
    }

    public class SplitInstructionDetails
    {
        /// <summary>
        /// Holds the ParentInstructionID of the parent record this split belongs to;
        /// SplitInstructionID identifies the split itself.
        /// </summary>
        public int ParentInstructionID { get; set; }
        public int SplitInstructionID { get; set; }
        public string BuyOrSell { get; set; }
        public string ScripID { get; set; }
        public string ScripCode { get; set; }
        /// <summary>
        /// Each flag here travels with a text value: IsStartTime with StartTime, IsEndTimeEOD or
        /// IsEndTimeCustom with EndTime; nothing stops both end flags being true or a value being
        /// set while its flag is false.
        /// </summary>
        public bool IsStartTime { get; set; }
        public string StartTime { get; set; }
        public bool IsEndTimeEOD { get; set; }
        public bool IsEndTimeCustom { get; set; }
        public string EndTime { get; set; }
        public string Duration { get; set; }
        public string Interval { get; set; }
        /// <summary>
        /// IsMaxVolume pairs with MaxVolume the same way, and the volume is text with no range
        /// enforced.
        /// </summary>
        public bool IsMaxVolume { get; set; }
        public string MaxVolume { get; set; }
        public PriceConditionType PriceCondition { get; set; }
        public string ConditionPrice { get; set; }
        public string Account { get; set; }
        public RetType Retention { get; set; }
        public OrderPriceType InstructionType { get; set; }
        public string SplitQuantity { get; set; }
        /// <summary>
        /// Split amounts follow the parent's pattern: SplitQuantity and DisclosedQuantity as text,
        /// traded, deleted and incremental amounts as longs.
        /// </summary>
        public long SplitTradedQuantity { get; set; }
        public long SplitDeletedQuantity { get; set; }
        /// <summary>
        /// RejectionReason is a long rather than text, so it holds a numeric reason, not a message.
        /// </summary>
        public long RejectionReason { get; set; }
        public long SplitIncreamentalQuantity { get; set; }
        public string DisclosedQuantity { get; set; }
        public int MemberID { get; set; }
        public int TraderID { get; set; }
        public bool IsGetParentInstruction { get; set; }
        public string Instruction { get; set; }
        public bool IsDeleted { get; set; }
        public string LastUpdated { get; set; }
        public int UserId { get; set; }
        public int DealerId { get; set; }
        /// <summary>
        /// The enum status and its description string are separate properties, so a caller that
        /// changes one must update the other itself.
        /// </summary>
        public InstructionStatus InstructionStatus { get; set; }
        public string InstructionStatusDescription { get; set; }
        public bool IsAdminInstruction { get; set; }
    }

    /// <summary>
    /// Row model for the quick split view. Only InstructionStatus, ConditionPrice, Quantity,
    /// TotalValue, ZalvitroLTP and Account notify on change; the rest are plain properties, so a
    /// bound view shows their new values only when it reads them again.
    /// </summary>
    public class ParentQuickSplitModel : BaseViewModel
    {
        private string buyOrSell;
        private string instructionStatus;
        private string conditionPrice;
        public string BuyOrSell { get => buyOrSell; set => buyOrSell = value; }
        public string InstructionStatus { get => instructionStatus; set { instructionStatus = value; NotifyPropertyChanged(nameof(InstructionStatus)); } }
        public string ConditionPrice { get => conditionPrice; set { conditionPrice = value; NotifyPropertyChanged(nameof(ConditionPrice)); } }
        public int ParentInstructionID { get; set; }

        public string ScripID { get; set; }
        public string ScripCode { get; set; }
        private string quantity;
        private string userInstId;
        private string totalValue;
        private string zalvitroLTP;
        private string nseLTP;
        private string account;

        public string Quantity { get => quantity; set { quantity = value; NotifyPropertyChanged(nameof(Quantity)); } }
        public string UserInstId { get => userInstId; set => userInstId = value; }
        /// <summary>
        /// Every assignment also asks the quick split window to recompute the total, even when the
        /// value is unchanged, and runs after the notification so the refresh reads the new value.
        /// </summary>
        public string TotalValue { get => totalValue; set { totalValue = value; NotifyPropertyChanged(nameof(TotalValue)); CommonFrontEnd.ViewModel.Institution.ParentQuickSplitVM.GetInstance.TotalValueChanged(); } }
        public string ZalvitroLTP { get => zalvitroLTP; set { zalvitroLTP = value; NotifyPropertyChanged(nameof(ZalvitroLTP)); } }
        /// <summary>
        /// NseLTP does not notify, while ZalvitroLTP above does, so only the latter refreshes a
        /// binding when set.
        /// </summary>
        public string NseLTP { get => nseLTP; set => nseLTP = value; }
        public string Account { get => account; set { account = value; NotifyPropertyChanged(nameof(Account)); } }
    }

    /// <summary>
    /// Editable row for changing many split instructions at once. Most setters notify;
    /// ParentInstructionID, BuyOrSell, InstructionStatus and SplitInstructionId do not, so changing
    /// them after binding leaves the view showing old values until it re-reads them.
    /// </summary>
    public class SplitBulkChangeModel : BaseViewModel
    {
        public string DisclosedQuantity { get => disclosedQuantity; set { disclosedQuantity = value; NotifyPropertyChanged(nameof(DisclosedQuantity)); } }
        public PriceConditionType PriceCondition { get => priceCondition; set { priceCondition = value; NotifyPropertyChanged(nameof(PriceCondition)); } }
        public RetType Retention { get => retention; set { retention = value; NotifyPropertyChanged(nameof(Retention)); } }
        public OrderPriceType InstructionType { get => instructionType; set { instructionType = value; NotifyPropertyChanged(nameof(InstructionType)); } }
        public string Remarks { get => remarks; set { remarks = value; NotifyPropertyChanged(nameof(Remarks)); } }
        public bool IsInstructionActive { get => isInstructionActive; set { isInstructionActive = value; NotifyPropertyChanged(nameof(IsInstructionActive)); } }
        public string ScripCode { get => scripCode; set { scripCode = value; NotifyPropertyChanged(nameof(ScripCode)); } }
        public string MemberName { get => memberName; set { memberName = value; NotifyPropertyChanged(nameof(MemberName)); } }
        public int MemberID { get => memberID; set { memberID = value; NotifyPropertyChanged(nameof(MemberID)); } }
        public int TraderID { get => traderID; set { traderID = value; NotifyPropertyChanged(nameof(TraderID)); } }
        public string TraderName { get => traderName; set { traderName = value; NotifyPropertyChanged(nameof(TraderName)); } }
        /// <summary>
        /// A text identifier kept apart from the int SplitInstructionId below; the two are set
        /// independently and neither is derived from the other here.
        /// </summary>
        public string SplitInstructionIdentifier { get => splitInstructionIdentifier; set { splitInstructionIdentifier = value; NotifyPropertyChanged(nameof(SplitInstructionIdentifier)); } }

        public int ParentInstructionID { get; set; }
        public string Reply { get => reply; set { reply = value; NotifyPropertyChanged(nameof(Reply)); } }
        public bool IsDeleted { get => isDeleted; set { isDeleted = value; NotifyPropertyChanged(nameof(IsDeleted)); } }
        /// <summary>
        /// AUDFlag is free text; no set of allowed values is enforced in this class.
        /// </summary>
        public string AUDFlag { get => auDFlag; set { auDFlag = value; NotifyPropertyChanged(nameof(AUDFlag)); } }
        public string BuyOrSell { get => buyOrSell; set => buyOrSell = value; }
        /// <summary>
        /// Here InstructionStatus is the enum, whereas ParentQuickSplitModel keeps it as a string.
        /// </summary>
        public InstructionStatus InstructionStatus { get => instructionStatus; set => instructionStatus = value; }
        public int SplitInstructionId { get => splitInstructionId; set => splitInstructionId = value; }
        public string InternalRemarksForSplit { get => internalRemarksForSplit; set { internalRemarksForSplit = value; NotifyPropertyChanged(nameof(InternalRemarksForSplit)); } }
        public string ConditionPrice { get => conditionPrice; set { conditionPrice = value; NotifyPropertyChanged(nameof(ConditionPrice)); } }
        public string ScripID { get => scripID; set { scripID = value; NotifyPropertyChanged(nameof(ScripID)); } }
        public string Quantity { get => quantity; set { quantity = value; NotifyPropertyChanged(nameof(Quantity)); } }
        public string Account { get => account; set { account = value; NotifyPropertyChanged(nameof(Account)); } }
        public string BrokerName { get => brokerName; set { brokerName = value; NotifyPropertyChanged(nameof(BrokerName)); } }
        public string DisplayMemTrdId { get => displayMemTrdId; set { displayMemTrdId = value; NotifyPropertyChanged(nameof(DisplayMemTrdId)); } }

        /// <summary>
        /// Backing fields for the properties above, one per property; each notifying setter writes
        /// its field before notifying, so a handler reading the property sees the new value.
        /// </summary>
        private string disclosedQuantity;

        private PriceConditionType priceCondition;

        private RetType retention;

        private OrderPriceType instructionType;

        private string remarks;

        private bool isInstructionActive;

        private string scripCode;
        private string memberName;

        private int memberID;
        private int traderID;
        private string traderName;

        private string splitInstructionIdentifier;

        private string reply;

        private bool isDeleted;

        private string auDFlag;
        private string buyOrSell;
        private InstructionStatus instructionStatus;
        private int splitInstructionId;
        private string internalRemarksForSplit;
        private string conditionPrice;
        private string scripID;
        private string quantity;
        private string account;
        private string brokerName;
        private string displayMemTrdId;
    }
}
