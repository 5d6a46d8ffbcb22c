/*
 * Holds one parent instruction row for data-bound display: its splits' quantities, prices, status,
 * audit users and dealer ids. Almost every property is a private field plus a setter that stores
 * the value and then calls the inherited NotifyPropertyChanged. IsClone, ReplyCode_s and AUDFlag
 * store without notifying, so bound views are not told when they change. Several text setters also
 * fill numeric companions (PriceSort, TradeAvgPriceSort, QuantitySortParent, PendingQuantitySort,
 * ConditionPriceSort, Absoluevalueint), and PriceCondition fills PriceConditionSort. Those
 * derivations are the only links between properties, so callers may set the fields in any order.
 */
using System;
using System.Linq;
using CommonFrontEnd.ViewModel;
using System.Diagnostics;

namespace CommonFrontEnd.Model.Institution
{
    /// <summary>
    /// party wise rule order data model
    /// </summary>
    public class ParentInstructionModel : BaseViewModel
    {

        /// <summary>
        /// to identify whether the split is cloned or not
        /// </summary>
        bool _isClone = false;
        /// <summary>
        /// The setter stores without raising a change notification. A view bound to IsClone only
        /// picks up a new value when the binding re-reads it for some other reason.
        /// </summary>
        public bool IsClone
        {
            get { return _isClone; }
            set { _isClone = value; }
        }

        /// <summary>
        /// Backing field for ParentColor, which is declared at the end of the class. It starts
        /// false, so a new row reports ParentColor as false until it is assigned.
        /// </summary>
        bool _parentColor = false;
        string _parentSplitColor;
        /// <summary>
        /// to get parent split color
        /// </summary>
        public string ParentSplitColor
        {
            get { return _parentSplitColor; }
            // Like the other notifying setters in this class, this one notifies even when the new
            // value equals the current one. Assigning the same text twice still triggers two
            // binding updates.
            set { _parentSplitColor = value; NotifyPropertyChanged(b.wn.쌐싉()); }
        }

        string _parentSplitStatus;
        /// <summary>
        /// to get parent split status
        /// </summary>
        public string ParentSplitStatus
        {
            get { return _parentSplitStatus; }
            set { _parentSplitStatus = value; NotifyPropertyChanged(b.wn.쌐싡()); }
        }
        string _isin;
        /// <summary>
        /// to get the ISIN
        /// </summary>
        public string ISIN
        {
            get { return _isin; }
            set { _isin = value; NotifyPropertyChanged(b.wn.쌋()); }
        }

        bool _executionIntimation;
        public bool ExecutionIntimation
        {
            get { return _executionIntimation; }
            set { _executionIntimation = value; NotifyPropertyChanged(b.wn.쌐싁()); }
        }

        /// <summary>
        /// to get broker trader id
        /// </summary>
        string _brokerTraderID;
        public string BrokerTraderID
        {
            get { return _brokerTraderID; }
            // The setter only stores text and notifies. Nothing here checks BrokerTraderID against
            // DealerId, InstDealer or OnBehalfDealer, so keeping them consistent is up to the
            // caller.
            set { _brokerTraderID = value; NotifyPropertyChanged(b.wn.쌐싎()); }
        }

        /// <summary>
        /// for shwoing different parent 
        /// </summary>
        string _splitID;
        public string SplitID
        {
            get { return _splitID; }
            set { _splitID = value; NotifyPropertyChanged(b.wn.쌂쌋()); }
        }

        long _parentTotalSchemeQuantity;
        public long ParentTotalSchemeQuantity
        {
            get { return _parentTotalSchemeQuantity; }
            set { _parentTotalSchemeQuantity = value; NotifyPropertyChanged(b.wn.쌐싰()); }
        }

        long _parentTotalSchemeQuantity1;
        /// <summary>
        /// This property is independent of ParentTotalSchemeQuantity. Setting one never changes the
        /// other, and each raises its own notification.
        /// </summary>
        public long ParentTotalSchemeQuantity1
        {
            get { return _parentTotalSchemeQuantity1; }
            set { _parentTotalSchemeQuantity1 = value; NotifyPropertyChanged(b.wn.쌐슶()); }
        }

        long _parentTotalAssignedQuantity;
        /// <summary>
        /// ParentTotalAssignedQuantity is not computed from SchemewiseSplitAssignedQuantity or any
        /// other quantity here. Totals are whatever the caller assigns.
        /// </summary>
        public long ParentTotalAssignedQuantity
        {
            get { return _parentTotalAssignedQuantity; }
            set { _parentTotalAssignedQuantity = value; NotifyPropertyChanged(b.wn.싥쌈()); }
        }

        /// <summary>
        /// to get party wise split quantity
        /// </summary>
        long _schemewiseSplitAssignedQuantity;
        public long SchemewiseSplitAssignedQuantity
        {
            get { return _schemewiseSplitAssignedQuantity; }
            set { _schemewiseSplitAssignedQuantity = value; NotifyPropertyChanged(b.wn.쌐슴()); }
        }

        /// <summary>
        /// The attribute hides only this backing field from debugger variable windows. ReplyCode_s
        /// below stays visible, so the value can still be inspected through the property.
        /// </summary>
        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        short _replyCode;
        public short ReplyCode_s
        {
            get { return _replyCode; }
            // Stores silently, like IsClone. Views bound to ReplyCode_s are not told when it
            // changes.
            set { _replyCode = value; }
        }

        /// <summary>
        /// BalanceQuantity stays as text, and unlike AbsoluteQuantity no numeric value is derived
        /// from it. Its setter accepts any string, including null or non-numeric text, without
        /// throwing.
        /// </summary>
        string _balanceQuantity;
        /// <summary>
        /// balance quantity
        /// </summary>
        public string BalanceQuantity
        {
            get { return _balanceQuantity; }
            set { _balanceQuantity = value; NotifyPropertyChanged(b.wn.쌂쌗()); }
        }

        string _submitted;
        public string Submitted
        {
            get { return _submitted; }
            set { _submitted = value; NotifyPropertyChanged(b.wn.쌐쌜()); }
        }

        long _absoluevalueint;
        /// <summary>
        /// The AbsoluteQuantity setter writes this as the Int64 form of its text. Assigning
        /// Absoluevalueint directly does not update AbsoluteQuantity, and afterwards the two can
        /// disagree.
        /// </summary>
        public long Absoluevalueint
        {
            get { return _absoluevalueint; }
            set { _absoluevalueint = value; NotifyPropertyChanged(b.wn.쌐싿()); }
        }

        string _absoluteQuantity;
        /// <summary>
        /// absolute quantity
        /// </summary>
        public string AbsoluteQuantity
        {
            get { return _absoluteQuantity; }
            // The text is stored first, then Convert.ToInt64 parses it into Absoluevalueint, which
            // raises its own notification, and only then is AbsoluteQuantity notified. For "250",
            // Absoluevalueint becomes 250 and null gives 0. Text that is not a whole number, such
            // as "12.5" or "", throws FormatException after _absoluteQuantity was already
            // assigned, so the AbsoluteQuantity notification is then skipped.
            set { _absoluteQuantity = value; Absoluevalueint = Convert.ToInt64(value); NotifyPropertyChanged(b.wn.쌂슨()); }
        }

        string _originalQuantity;
        /// <summary>
        /// No parsing happens here, so any text, including null or an empty string, is accepted.
        /// OriginalQuantity has no numeric companion.
        /// </summary>
        public string OriginalQuantity
        {
            get { return _originalQuantity; }
            set { _originalQuantity = value; NotifyPropertyChanged(b.wn.쌐쌚()); }
        }

        string _quantityinPercentage;
        /// <summary>
        /// quantity in percentage
        /// </summary>
        public string QuantityinPercentage
        {
            get { return _quantityinPercentage; }
            set { _quantityinPercentage = value; NotifyPropertyChanged(b.wn.쌂쌕()); }
        }

        string _schemeName;
        /// <summary>
        /// to get the scheme name
        /// </summary>
        public string SchemeName
        {
            get { return _schemeName; }
            set { _schemeName = value; NotifyPropertyChanged(b.wn.싑()); }
        }

        int _parentInstructionID;
        /// <summary>
        /// instruction id of parent order
        /// </summary>
        public int ParentInstructionID
        {
            get { return _parentInstructionID; }
            set { _parentInstructionID = value; NotifyPropertyChanged(b.wn.쌂슺()); }
        }

        string _audFlag;
        /// <summary>
        /// to get the audflag
        /// </summary>
        public string AUDFlag
        {
            get { return _audFlag; }
            // Stores silently, so views bound to AUDFlag are not notified of changes. Code that
            // reacts to this flag must read it directly.
            set { _audFlag = value; }
        }

        string _buyOrSell;
        public string BuyOrSell
        {
            get { return _buyOrSell; }
            set { _buyOrSell = value; NotifyPropertyChanged(b.wn.쌂싊()); }
        }

        string _scripID;
        public string ScripID
        {
            get { return _scripID; }
            set { _scripID = value; NotifyPropertyChanged(b.wn.싡슻()); }
        }

        string _scripCode;
        public string ScripCode
        {
            get { return _scripCode; }
            set { _scripCode = value; NotifyPropertyChanged(b.wn.쌋싄()); }
        }

        string _memberName;
        public string MemberName
        {
            get { return _memberName; }
            set { _memberName = value; NotifyPropertyChanged(b.wn.식슻()); }
        }

        string _tradername;
        /// <summary>
        /// to get Trader name
        /// </summary>
        public string Tradername
        {
            get { return _tradername; }
            set { _tradername = value; NotifyPropertyChanged(b.wn.쌐슭()); }
        }

        long _avgPrice;
        /// <summary>
        /// AvgPrice is a long set directly. It is independent of TradeAvgPrice and
        /// TradeAvgPriceSort, which come from text instead.
        /// </summary>
        public long AvgPrice
        {
            get { return _avgPrice; }
            set { _avgPrice = value; NotifyPropertyChanged(b.wn.쌐슱()); }
        }

        long _totalTradedValue;
        /// <summary>
        /// TotalTradedValue is stored as assigned. Nothing here computes it from TradedQuantity and
        /// a price.
        /// </summary>
        public long TotalTradedValue
        {
            get { return _totalTradedValue; }
            set { _totalTradedValue = value; NotifyPropertyChanged(b.wn.쌐시()); }
        }

        string _tradeAvgPrice;
        public string TradeAvgPrice
        {
            get { return _tradeAvgPrice; }
            set
            {
                // The field is assigned before the test below because that test reads the
                // TradeAvgPrice getter, which returns this field. With the order reversed, the
                // check would see the previous value.
                _tradeAvgPrice = value;
                // Null and empty text are skipped, which leaves TradeAvgPriceSort at its previous
                // value instead of resetting it to zero. Other text goes through Convert.ToDecimal
                // under the current culture, so "1,234.50" becomes 1234.50 in an en-US culture.
                // Non-numeric text throws FormatException before the notification below.
                if (TradeAvgPrice != null && TradeAvgPrice != string.Empty)
                {
                    TradeAvgPriceSort = Convert.ToDecimal(TradeAvgPrice);
                }
                NotifyPropertyChanged(b.wn.쌐슪());
            }
        }

        decimal _tradeAvgPriceSort;
        /// <summary>
        /// TradeAvgPriceSort is the numeric companion of TradeAvgPrice. Setting it directly does
        /// not change the text.
        /// </summary>
        public decimal TradeAvgPriceSort
        {
            get { return _tradeAvgPriceSort; }
            set { _tradeAvgPriceSort = value; NotifyPropertyChanged(b.wn.싄슾()); }
        }

        string _price;
        public string Price
        {
            get { return _price; }
            set
            {
                _price = value;
                // The second test compares against a value returned by b.wn, not against
                // string.Empty. Null, or text equal to that value, leaves PriceSort unchanged; all
                // other text is converted with Convert.ToDecimal and throws FormatException if it
                // is not numeric.
                if (Price != null && Price != b.wn.슱())
                    PriceSort = Convert.ToDecimal(Price);
                NotifyPropertyChanged(b.wn.쌢슫());
            }
        }

        decimal _priceSort;
        /// <summary>
        /// PriceSort is normally fed by the Price setter. Assigning it directly does not update
        /// Price, so the two can then differ.
        /// </summary>
        public decimal PriceSort
        {
            get { return _priceSort; }
            set { _priceSort = value; NotifyPropertyChanged(b.wn.쌂심()); }
        }

        string _quantity;
        /// <summary>
        /// to get the quantity of the parent 
        /// </summary>
        public string Quantity
        {
            get { return _quantity; }
            set
            {
                _quantity = value;
                // Only null is excluded here. An empty string reaches Convert.ToDecimal and throws
                // FormatException, with _quantity already assigned and no notification raised, so
                // null and "" are not handled alike as they are in TradeAvgPrice. For example,
                // "500" sets QuantitySortParent to 500.
                if (Quantity != null)
                {
                    QuantitySortParent = Convert.ToDecimal(Quantity);
                }
                NotifyPropertyChanged(b.wn.쌒싅());
            }
        }

        decimal _quantitySortParent;
        public decimal QuantitySortParent
        {
            get { return _quantitySortParent; }
            set { _quantitySortParent = value; NotifyPropertyChanged(b.wn.쌂싇()); }
        }

        string _pendingQuantity;
        /// <summary>
        /// to get the pending quantity
        /// </summary>
        public string PendingQuantity
        {
            get { return _pendingQuantity; }
            set
            {
                _pendingQuantity = value;
                // This uses the same null-only guard as Quantity. Null keeps the previous
                // PendingQuantitySort, while empty or non-numeric text throws before
                // PendingQuantity is notified.
                if (PendingQuantity != null)
                    PendingQuantitySort = Convert.ToDecimal(PendingQuantity);
                NotifyPropertyChanged(b.wn.쌐쌄());
            }
        }

        decimal _pendingQuantitySort;
        public decimal PendingQuantitySort
        {
            get { return _pendingQuantitySort; }
            set { _pendingQuantitySort = value; NotifyPropertyChanged(b.wn.쌂슳()); }
        }

        long _tradedQuantity;
        /// <summary>
        /// TradedQuantity is a long set directly. It is not derived from Quantity and
        /// PendingQuantity, and it does not update them.
        /// </summary>
        public long TradedQuantity
        {
            get { return _tradedQuantity; }
            set { _tradedQuantity = value; NotifyPropertyChanged(b.wn.쌂싕()); }
        }

        long _splitIncrementalQty;
        /// <summary>
        /// split incremental qty
        /// </summary>
        public long SplitIncrementalQty
        {
            get { return _splitIncrementalQty; }
            // SplitIncrementalQty and SplitAcceptedQty below are plain stored values with
            // notification. No code here keeps them within the parent totals.
            set { _splitIncrementalQty = value; NotifyPropertyChanged(b.wn.쌐싴()); }
        }

        long _splitAcceptedQty;
        /// <summary>
        /// split accepted Qty
        /// </summary>
        public long SplitAcceptedQty
        {
            get { return _splitAcceptedQty; }
            set { _splitAcceptedQty = value; NotifyPropertyChanged(b.wn.쌐싦()); }
        }

        long _deletedQuantity;
        /// <summary>
        /// parent total deleted quantity
        /// </summary>
        public long DeletedQuantity
        {
            get { return _deletedQuantity; }
            // DeletedQuantity and SplitDeletedQuantity are separate fields. No code here keeps the
            // split figure within the parent figure.
            set { _deletedQuantity = value; NotifyPropertyChanged(b.wn.싄싼()); }
        }

        long _splitDeletedQuantity;
        /// <summary>
        /// to get party wise split deleted quantity
        /// </summary>
        public long SplitDeletedQuantity
        {
            get { return _splitDeletedQuantity; }
            set { _splitDeletedQuantity = value; NotifyPropertyChanged(b.wn.싄싓()); }
        }

        bool _isDeleted;
        /// <summary>
        /// to get delete flag
        /// </summary>
        public bool IsDeleted
        {
            get { return _isDeleted; }
            // IsDeleted is a plain flag. Setting it changes no quantity, including
            // DeletedQuantity.
            set { _isDeleted = value; NotifyPropertyChanged(b.wn.쌐싃()); }
        }

        PriceConditionType _priceCondition;
        /// <summary>
        /// to get price condition
        /// </summary>
        public PriceConditionType PriceCondition
        {
            get { return _priceCondition; }
            // PriceConditionSort is recomputed with Convert.ToDecimal on every assignment, before
            // PriceCondition itself is notified. It therefore matches the value last set here
            // unless PriceConditionSort is later assigned directly.
            set { _priceCondition = value; PriceConditionSort = Convert.ToDecimal(PriceCondition); NotifyPropertyChanged(b.wn.쌂싻()); }
        }

        decimal _priceConditionSort;
        public decimal PriceConditionSort
        {
            get { return _priceConditionSort; }
            set { _priceConditionSort = value; NotifyPropertyChanged(b.wn.쌂쌡()); }
        }

        string _conditionPrice;
        /// <summary>
        /// to get condition price
        /// </summary>
        public string ConditionPrice
        {
            get { return _conditionPrice; }
            set
            {
                _conditionPrice = value;
                // This uses the same null-and-empty guard as TradeAvgPrice. Clearing the condition
                // price to "" or null leaves the earlier number in ConditionPriceSort; "99.75"
                // would set it to 99.75.
                if (ConditionPrice != null && ConditionPrice != string.Empty)
                {
                    ConditionPriceSort = Convert.ToDecimal(ConditionPrice);
                }
                NotifyPropertyChanged(b.wn.쌂싶());
            }
        }

        decimal _conditionPriceSort;
        /// <summary>
        /// Setting ConditionPriceSort directly does not update ConditionPrice.
        /// </summary>
        public decimal ConditionPriceSort
        {
            get { return _conditionPriceSort; }
            set { _conditionPriceSort = value; NotifyPropertyChanged(b.wn.쌂슫()); }
        }

        string _account;
        /// <summary>
        /// to get account
        /// </summary>
        public string Account
        {
            get { return _account; }
            set { _account = value; NotifyPropertyChanged(b.wn.쌂슯()); }
        }

        string _remarks;
        /// <summary>
        /// to get remarks
        /// </summary>
        public string Remarks
        {
            get { return _remarks; }
            set { _remarks = value; NotifyPropertyChanged(b.wn.싡슲()); }
        }

        string _internalRemarks;

        /// <summary>
        /// InternalRemarks is independent of Remarks. Each has its own field and notification, and
        /// neither copies the other.
        /// </summary>
        public string InternalRemarks
        {
            get { return _internalRemarks; }
            set { _internalRemarks = value; NotifyPropertyChanged(b.wn.싄싔()); }
        }

        string _lastUpdated;
        /// <summary>
        /// to get party instruction last updated
        /// </summary>
        public string LastUpdated
        {
            get { return _lastUpdated; }
            // LastUpdated is kept as text and is not parsed into a date. Whatever format the
            // caller supplies is stored as given.
            set { _lastUpdated = value; NotifyPropertyChanged(b.wn.싄쌣()); }
        }

        int _userId;
        /// <summary>
        /// to get user id
        /// </summary>
        public int UserId
        {
            get { return _userId; }
            set { _userId = value; NotifyPropertyChanged(b.wn.쌜쌞()); }
        }

        int _dealerId;
        /// <summary>
        /// to get dealer id
        /// </summary>
        public int DealerId
        {
            get { return _dealerId; }
            set { _dealerId = value; NotifyPropertyChanged(b.wn.싿쌠()); }
        }

        short _initiateFrom;
        /// <summary>
        /// to get from where the split was initiated
        /// </summary>
        public short InitiateFrom
        {
            get { return _initiateFrom; }
            set { _initiateFrom = value; NotifyPropertyChanged(b.wn.쌂싍()); }
        }

        string _instructionStatus;
        /// <summary>
        /// to get split status
        /// </summary>
        public string InstructionStatus
        {
            get { return _instructionStatus; }
            set { _instructionStatus = value; NotifyPropertyChanged(b.wn.쌂싸()); }
        }

        string _instructionStatusNew;
        public string InstructionStatusNew
        {
            get { return _instructionStatusNew; }
            set { _instructionStatusNew = value; NotifyPropertyChanged(b.wn.쌐싯()); }
        }

        int _createdMemberBy;
        /// <summary>
        /// to get created user of member level
        /// </summary>
        public int CreatedMemberBy
        {
            get { return _createdMemberBy; }
            // CreatedMemberBy and its Display counterpart below are set separately. Nothing here
            // derives the display text from the numeric id, so the caller must set both to keep
            // them in step. The same holds for the other created and updated pairs.
            set { _createdMemberBy = value; NotifyPropertyChanged(b.wn.쌐싗()); }
        }

        string _displayCreatedMemberBy;
        /// <summary>
        /// to get created user of member level
        /// </summary>
        public string DisplayCreatedMemberBy
        {
            get { return _displayCreatedMemberBy; }
            set { _displayCreatedMemberBy = value; NotifyPropertyChanged(b.wn.싄쌐()); }
        }

        int _createdTraderBy;
        /// <summary>
        /// to get created user of trader level
        /// </summary>
        public int CreatedTraderBy
        {
            get { return _createdTraderBy; }
            // Member-level and trader-level creators are held in separate fields. Setting one
            // never fills or clears the other.
            set { _createdTraderBy = value; NotifyPropertyChanged(b.wn.쌐싮()); }
        }

        string _displayCreatedTraderBy;
        /// <summary>
        /// to get created user of trader level
        /// </summary>
        public string DisplayCreatedTraderBy
        {
            get { return _displayCreatedTraderBy; }
            set { _displayCreatedTraderBy = value; NotifyPropertyChanged(b.wn.싄슷()); }
        }

        int _updatedMemberBy;
        /// <summary>
        /// to get updated user of member level
        /// </summary>
        public int UpdatedMemberBy
        {
            get { return _updatedMemberBy; }
            // UpdatedMemberBy and UpdatedTraderBy, like the created pairs, are independent ints.
            // Neither is derived from UserId.
            set { _updatedMemberBy = value; NotifyPropertyChanged(b.wn.쌐쌛()); }
        }

        string _displayUpdatedMemberBy;
        /// <summary>
        /// to get updated user of member level
        /// </summary>
        public string DisplayUpdatedMemberBy
        {
            get { return _displayUpdatedMemberBy; }
            set { _displayUpdatedMemberBy = value; NotifyPropertyChanged(b.wn.싄쌊()); }
        }

        int _updatedTraderBy;
        /// <summary>
        /// to get updated user of trader level
        /// </summary>
        public int UpdatedTraderBy
        {
            get { return _updatedTraderBy; }
            set { _updatedTraderBy = value; NotifyPropertyChanged(b.wn.쌐싂()); }
        }

        string _displayUpdatedTraderBy;
        /// <summary>
        /// to get updated user of trader level
        /// </summary>
        public string DisplayUpdatedTraderBy
        {
            get { return _displayUpdatedTraderBy; }
            set { _displayUpdatedTraderBy = value; NotifyPropertyChanged(b.wn.싄쌌()); }
        }

        int _fundManagerId;
        /// <summary>
        /// to get fund manager id
        /// </summary>
        public int FundManagerId
        {
            get { return _fundManagerId; }
            // FundManagerId and FundManagerName are not linked in code. Changing the id leaves the
            // name as it was.
            set { _fundManagerId = value; NotifyPropertyChanged(b.wn.싄쌍()); }
        }

        string _fundManagerName;
        /// <summary>
        /// to get fund manager name
        /// </summary>
        public string FundManagerName
        {
            get { return _fundManagerName; }
            set { _fundManagerName = value; NotifyPropertyChanged(b.wn.쌐쌒()); }
        }

        int _instMember;
        /// <summary>
        /// to get inst member
        /// </summary>
        public int InstMember
        {
            get { return _instMember; }
            // InstMember, InstTrader and InstDealer are three independent ints with their own
            // notifications. No checks relate them to BoltMember or BoltTrader.
            set { _instMember = value; NotifyPropertyChanged(b.wn.쌐식()); }
        }

        int _instTrader;
        public int InstTrader
        {
            get { return _instTrader; }
            set { _instTrader = value; NotifyPropertyChanged(b.wn.쌐싣()); }
        }

        int _instDealer;
        public int InstDealer
        {
            get { return _instDealer; }
            set { _instDealer = value; NotifyPropertyChanged(b.wn.싎슸()); }
        }

        int _boltMember;
        /// <summary>
        /// to get bolt member
        /// </summary>
        public int BoltMember
        {
            get { return _boltMember; }
            set { _boltMember = value; NotifyPropertyChanged(b.wn.쌐싈()); }
        }

        int _boltTrader;
        /// <summary>
        /// to get bolt trader
        /// </summary>
        public int BoltTrader
        {
            get { return _boltTrader; }
            set { _boltTrader = value; NotifyPropertyChanged(b.wn.쌐실()); }
        }

        string _onBehalfDealer;
        /// <summary>
        /// to get on behalf dealer id
        /// </summary>
        public string OnBehalfDealer
        {
            get { return _onBehalfDealer; }
            // OnBehalfDealer is text while DealerId and InstDealer are ints. No conversion links
            // them.
            set { _onBehalfDealer = value; NotifyPropertyChanged(b.wn.싄슼()); }
        }

        short _isOnlineUMS;
        /// <summary>
        /// to check whether online user created/modified
        /// </summary>
        public short IsOnlineUMS
        {
            get { return _isOnlineUMS; }
            // IsOnlineUMS is a short rather than a bool, so values other than 0 and 1 can be
            // stored. Nothing here ties it to UserInstId.
            set { _isOnlineUMS = value; NotifyPropertyChanged(b.wn.쌐싩()); }
        }

        string _userInstId;
        /// <summary>
        /// to get userinstid for online user
        /// </summary>
        public string UserInstId
        {
            get { return _userInstId; }
            set { _userInstId = value; NotifyPropertyChanged(b.wn.쌐싘()); }
        }

        decimal _parentPercentExecution;
        /// <summary>
        /// to get parent exec%
        /// </summary>
        public decimal ParentPercentExecution
        {
            get { return _parentPercentExecution; }
            // ParentPercentExecution is stored as given. Nothing here computes it from
            // TradedQuantity or Quantity.
            set { _parentPercentExecution = value; NotifyPropertyChanged(b.wn.쌐슺()); }
        }

        string _parentLTPBSE;
        /// <summary>
        /// to get ZALVITRO LTP
        /// </summary>
        public string ParentLTPBSE
        {
            get { return _parentLTPBSE; }
            // ParentLTPBSE and ParentLTPNSE below are plain text with no numeric companion, unlike
            // Price. Empty or non-numeric values are accepted without error.
            set { _parentLTPBSE = value; NotifyPropertyChanged(b.wn.쌐쌁()); }
        }

        string _parentLTPNSE;
        /// <summary>
        /// to get NSE LTP
        /// </summary>
        public string ParentLTPNSE
        {
            get { return _parentLTPNSE; }
            set { _parentLTPNSE = value; NotifyPropertyChanged(b.wn.쌐싊()); }
        }

        string _value;
        public string Value
        {
            get { return _value; }
            // Value holds text only. Nothing derives it from Price, Quantity or TotalTradedValue.
            set { _value = value; NotifyPropertyChanged(b.wn.쌒싕()); }
        }

        public bool ParentColor
        {
            get { return _parentColor; }
            // ParentColor uses the _parentColor field declared near the top of the class, and
            // unlike IsClone it notifies on change. It is not linked to ParentSplitColor; each
            // must be set on its own.
            set { _parentColor = value; NotifyPropertyChanged(b.wn.쌐심()); }
        }
    }
}
