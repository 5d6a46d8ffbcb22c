/*
 * Holds one instruction or split row as a bindable object. Most setters store the value in a
 * private backing field and then call NotifyPropertyChanged from BaseViewModel with the property's
 * own name, so a bound view is told after every assignment, even one that repeats the current
 * value. ConditionPrice, SplitQuantity, Quantity, AvgPriceInString and SplitIncreamentalQuantity
 * also write a decimal sort companion. DGOTMktVolumes blanks its text when OTMktVolumel holds
 * MainWindowVM.BLANKVALUE, so the volume has to be set first. Every other setter only stores and
 * notifies, or only stores, and ShallowCopy clones the object with all its current field values.
 */
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.ViewModel;
using System;

namespace CommonFrontEnd.Model.Institution
{
    /// <summary>
    /// Model to store all the instruction split fields
    /// </summary>
    public class MainInstructionModel : BaseViewModel
    {
        /// <summary>
        /// Backing fields, one per property below. Initializers here give starting values at
        /// construction without any change notification, because NotifyPropertyChanged is called
        /// only from setters. A value given only by an initializer is therefore never announced to
        /// a view unless a setter later assigns it.
        /// </summary>
        private string _InternalRemarksForSplit;
        private string _BalanceQuantitySplit;
        private string _UserInstId;
        private string _Value;
        /// <summary>
        /// _Value_d is a separate double, not parsed from _Value. The Value and Value_d setters
        /// never update each other, so a caller that shows both must assign both.
        /// </summary>
        private double _Value_d;
        private string _FilterScripWiseKey;
        private string _FilterSchemeWiseKey;
        private string _ISIN;
        private string _SchemeName;
        private string _IsSubmitted;
        private string _Status;
        private string _Assignedqty;
        private string _TradedQuantitycol;
        private string _CuAssignedQty;
        private string _Splitquantitycol;
        private string _Tradername;
        private string _SplitIDcol;
        private int _ParentInstructionID;
        private long _OTMktVolumel;
        private string _DGOTMktVolumes;
        private bool _IsOTPositionAvailable;
        private string _TerminalName;
        private string _MemberName;
        private string _TraderName;
        private string _InstShortName;
        private string _DealerInstName;
        private string _DealerName;
        private string _InstUserName;
        private int _SplitInstructionID;
        /// <summary>
        /// Starts true, so a new instance reads as active until IsInstructionActive is explicitly
        /// set to false.
        /// </summary>
        private bool _IsInstructionActive = true;
        private string _BuyOrSell;
        private string _ScripID;
        private string _NSEScripID;
        private string _InstMemberDealer;
        private string _ScripCode;
        /// <summary>
        /// NSEScripCode starts with the value of OARSConstants.POSTCLOSE_1555 rather than null. It
        /// is assigned here without a notification, and ShallowCopy carries whatever value is
        /// current at the time of the copy.
        /// </summary>
        private string _NSEScripCode = OARSConstants.POSTCLOSE_1555;
        private bool _IsStartTime;
        private string _StartTime;
        private bool _IsEndTimeEOD;
        private string _CopyParentInst;
        private string _IsManualInstruction;
        private string _AUDFlag;
        private string _PreviousAUDFlag;
        private bool _IsEndTimeCustom;
        private string _EndTime;
        private string _Duration;
        private string _Interval;
        private bool _IsMaxVolume;
        private string _MaxVolume;
        private PriceConditionType _PriceCondition;
        private string _IsChangePriceCondition;
        private string _IsChangeConditionPrice;
        private string _IsChangeInstruction;
        private string _IsChangeSplitIncreamentalQuantity;
        private string _IsChangeStartTime;
        private string _IsChangeEndTime;
        private string _IsChangeInterval;
        private string _IsChangeDuration;
        private string _IsChangeMaxVolume;
        private string _IsChangeAccount;
        private string _IsChangeRetention;
        private string _IsChangeDisclosedQuantity;
        private string _IsChangeInstructionType;
        private string _ConditionPrice;
        /// <summary>
        /// The Sort fields here and below are filled by the setters of their string or long
        /// partners. When a string partner is set to null, the matching Sort field keeps its
        /// previous value instead of dropping to zero.
        /// </summary>
        private decimal _ConditionPriceSort;
        private string _Account;
        private RetType _Retention;
        private CommonFrontEnd.Common.Enumerations.OrderPriceType _InstructionType;
        private string _SplitQuantity;
        private decimal _SplitQuantitySort;
        private long _SplitTradedQuantity;
        private long _SplitDeletedQuantity;
        private long _OtherTerminalQuantity;
        private long _OtherTerminalTradedQuantity;
        private long _SplitIncreamentalQuantity;
        private decimal _SplitIncreamentalQuantitySort;
        private string _DisclosedQuantity;
        private int _MemberID;
        private int _TraderID;
        private string _MemberTrader;
        private bool _IsGetParentInstruction;
        private string _Instruction;
        private bool _IsDeleted;
        private string _LastUpdated;
        private string _LastTradeTime;
        private string _FirstTradeTime;
        private string _LastUpdateInDateTimeFormat;
        private int _UserId;
        private int _DealerId;
        private InstructionStatus _InstructionStatus;
        private string _InstructionStatusDescription;
        private string _NewInstructionStatusDescription;
        private bool _IsAdminInstruction;
        private long _TradedQuantity;
        private long _BalanceQuantity;
        private long _AcceptedQuantity;
        private long _DeletedQuantity;
        private int _InstMember;
        private int _InstDealer;
        /// <summary>
        /// _PriceInDecimal and _Price are independent. Neither setter converts into the other, so
        /// the decimal and the text can disagree until both are assigned.
        /// </summary>
        private decimal _PriceInDecimal;
        private string _Price;
        private decimal _OtherTerminalPriceInDecimal;
        private string _OtherTerminalPrice;
        private long _ExchangeQuantity;
        private InstructionStatus _InstructionStatusBeforeAcceptReject;
        private string _RequestType;
        private string _RejectionReason;
        private string _Quantity;
        private long _ParentPendingQuantity;
        private decimal _QuantitySort;
        private long _PendingToSubmitQuantity;
        private long _PendingQuantity;
        /// <summary>
        /// _AvgPrice, _AvgPriceInString and _AvgInPaisa are three separate values. Only
        /// _AvgPriceInString feeds _TradeAvgPriceSort, through its setter.
        /// </summary>
        private long _AvgPrice;
        private string _AvgPriceInString;
        private decimal _TradeAvgPriceSort;
        private int _AvgInPaisa;
        private int _UniqueIdentifierID;
        private string _GeneratedFrom;
        private long _TotalTradedValue;
        private long _TotalSplitAssignedQty;
        private string _IsOnlineUMS;
        private int _CreatedMemberBy;
        private string _DisplayCreatedMemberBy;
        private int _CreatedTraderBy;
        private string _DisplayCreatedTraderBy;
        private int _UpdatedMemberBy;
        private string _DisplayUpdatedMemberBy;
        private int _UpdatedTraderBy;
        private string _DisplayUpdatedTraderBy;
        private int _FundManagerId;
        private string _FundManagerName;
        private int _BoltMember;
        private int _InstTrader;
        private int _BoltTrader;
        private string _OnBehalfDealer;
        private bool _isSplitUpdated;
        private decimal _SplitPercentExecution;
        private string _DisplayMemTrdId;
        private long _MktVolZALVITRO_First;
        private long _MktVolNSE_First;
        private long _MktVolZALVITRO_Last;
        private long _MktVolNSE_Last;
        private long _DeltaMktVolZALVITRO;
        private long _DeltaMktVolNSE;
        /// <summary>
        /// _SplitColor and _NoBrokerLoggedin start false and _TraderLoginStatus starts true. A
        /// fresh row reports those states until a caller assigns them.
        /// </summary>
        private bool _SplitColor = false;
        private bool _NoBrokerLoggedin = false;
        private bool _TraderLoginStatus = true;
        private short _AutoRecallStatus;
        private string _ModifiedConditionPrice;
        private string _ModifiedSplitQuantity;

        /// <summary>
        /// Typical setter: store the value, then notify using nameof, so the notified name follows
        /// a rename of the property. There is no equality check, so assigning the same text again
        /// still calls NotifyPropertyChanged.
        /// </summary>
        public string InternalRemarksForSplit
        {
            get { return _InternalRemarksForSplit; }
            set
            {
                _InternalRemarksForSplit = value;
                NotifyPropertyChanged(nameof(InternalRemarksForSplit));
            }
        }

        /// <summary>
        /// This backing field sits next to its property instead of in the field block above, but it
        /// behaves the same way.
        /// </summary>
        private string _OldInstructionMessage;
        /// <summary>The instruction as it stood before the modification that awaits acknowledgement.</summary>
        public string OldInstructionMessage
        {
            get { return _OldInstructionMessage; }
            set
            {
                _OldInstructionMessage = value;
                NotifyPropertyChanged(nameof(OldInstructionMessage));
            }
        }

        /// <summary>
        /// BalanceQuantitySplit is text kept apart from the numeric BalanceQuantity. Setting one
        /// does not change the other.
        /// </summary>
        public string BalanceQuantitySplit
        {
            get { return _BalanceQuantitySplit; }
            set
            {
                _BalanceQuantitySplit = value;
                NotifyPropertyChanged(nameof(BalanceQuantitySplit));
            }
        }

        public string UserInstId
        {
            get { return _UserInstId; }
            set
            {
                _UserInstId = value;
                NotifyPropertyChanged(nameof(UserInstId));
            }
        }
        public string Value
        {
            get { return _Value; }
            set
            {
                _Value = value;
                NotifyPropertyChanged(nameof(Value));
            }
        }
        public double Value_d
        {
            get { return _Value_d; }
            set
            {
                _Value_d = value;
                NotifyPropertyChanged(nameof(Value_d));
            }
        }
        /// <summary>
        /// FilterScripWiseKey and FilterSchemeWiseKey store without calling NotifyPropertyChanged.
        /// Bindings to them are not told when they change and only see the value present when they
        /// last read it.
        /// </summary>
        public string FilterScripWiseKey
        {
            get { return _FilterScripWiseKey; }
            set { _FilterScripWiseKey = value; }
        }
        public string FilterSchemeWiseKey
        {
            get { return _FilterSchemeWiseKey; }
            set { _FilterSchemeWiseKey = value; }
        }
        public string ISIN
        {
            get { return _ISIN; }
            set
            {
                _ISIN = value;
                NotifyPropertyChanged(nameof(ISIN));
            }
        }

        /// <summary>
        /// Returns a memberwise clone typed as object, so callers cast it back to
        /// MainInstructionModel. Every field, including those declared in BaseViewModel and the
        /// Sort companions, starts equal to this instance's. No setter runs during the copy, so
        /// neither the Sort conversions nor the DGOTMktVolumes blank check takes place. Later
        /// assignments on either instance change only that instance's own fields.
        /// </summary>
        public object ShallowCopy()
        {
            return MemberwiseClone();
        }
        public string SchemeName
        {
            get { return _SchemeName; }
            set
            {
                _SchemeName = value;
                NotifyPropertyChanged(nameof(SchemeName));
            }
        }
        /// <summary>
        /// IsSubmitted, Status and the other text flags are stored as given, with no conversion to
        /// bool or enum in this class. Any string, including null or empty, is accepted.
        /// </summary>
        public string IsSubmitted
        {
            get { return _IsSubmitted; }
            set
            {
                _IsSubmitted = value;
                NotifyPropertyChanged(nameof(IsSubmitted));
            }
        }
        public string Status
        {
            get { return _Status; }
            set
            {
                _Status = value;
                NotifyPropertyChanged(nameof(Status));
            }
        }
        /// <summary>
        /// Assignedqty, TradedQuantitycol, CuAssignedQty, Splitquantitycol and SplitIDcol are text
        /// columns. They are not derived from the numeric TotalSplitAssignedQty, TradedQuantity,
        /// SplitQuantity or SplitInstructionID further down, so each must be assigned by whoever
        /// fills the row.
        /// </summary>
        public string Assignedqty
        {
            get { return _Assignedqty; }
            set
            {
                _Assignedqty = value;
                NotifyPropertyChanged(nameof(Assignedqty));
            }
        }
        public string TradedQuantitycol
        {
            get { return _TradedQuantitycol; }
            set
            {
                _TradedQuantitycol = value;
                NotifyPropertyChanged(nameof(TradedQuantitycol));
            }
        }
        public string CuAssignedQty
        {
            get { return _CuAssignedQty; }
            set
            {
                _CuAssignedQty = value;
                NotifyPropertyChanged(nameof(CuAssignedQty));
            }
        }
        public string Splitquantitycol
        {
            get { return _Splitquantitycol; }
            set
            {
                _Splitquantitycol = value;
                NotifyPropertyChanged(nameof(Splitquantitycol));
            }
        }
        /// <summary>
        /// Tradername and TraderName differ only in letter case but are two separate properties
        /// with their own fields. Anything that looks properties up by name must use the exact
        /// case, because C# treats them as different members.
        /// </summary>
        public string Tradername
        {
            get { return _Tradername; }
            set
            {
                _Tradername = value;
                NotifyPropertyChanged(nameof(Tradername));
            }
        }
        public string SplitIDcol
        {
            get { return _SplitIDcol; }
            set
            {
                _SplitIDcol = value;
                NotifyPropertyChanged(nameof(SplitIDcol));
            }
        }
        /// <summary>
        /// Holds 0 until set, because int fields default to zero. Nothing in this class links a
        /// split to its parent beyond storing this number.
        /// </summary>
        public int ParentInstructionID
        {
            get { return _ParentInstructionID; }
            set
            {
                _ParentInstructionID = value;
                NotifyPropertyChanged(nameof(ParentInstructionID));
            }
        }
        /// <summary>
        /// Setting this does not touch DGOTMktVolumes. The blank check in that setter reads this
        /// value only at the moment DGOTMktVolumes itself is assigned.
        /// </summary>
        public long OTMktVolumel
        {
            get { return _OTMktVolumel; }
            set
            {
                _OTMktVolumel = value;
                NotifyPropertyChanged(nameof(OTMktVolumel));
            }
        }
        public string DGOTMktVolumes
        {
            get { return _DGOTMktVolumes; }
            set
            {
                // When OTMktVolumel equals MainWindowVM.BLANKVALUE, the incoming text is replaced
                // by string.Empty before it is stored. Example: if OTMktVolumel already holds that
                // marker, assigning any text stores an empty string. With any other volume, the
                // text is stored as given, even null. Set OTMktVolumel before this property,
                // because a later change to the volume does not re-run the check.
                if (OTMktVolumel == MainWindowVM.BLANKVALUE) value = string.Empty;
                _DGOTMktVolumes = value;
                NotifyPropertyChanged(nameof(DGOTMktVolumes));
            }
        }

        public bool IsOTPositionAvailable
        {
            get { return _IsOTPositionAvailable; }
            set
            {
                _IsOTPositionAvailable = value;
                NotifyPropertyChanged(nameof(IsOTPositionAvailable));
            }
        }
        public string TerminalName
        {
            get { return _TerminalName; }
            set
            {
                _TerminalName = value;
                NotifyPropertyChanged(nameof(TerminalName));
            }
        }
        public string MemberName
        {
            get { return _MemberName; }
            set
            {
                _MemberName = value;
                NotifyPropertyChanged(nameof(MemberName));
            }
        }
        public string TraderName
        {
            get { return _TraderName; }
            set
            {
                _TraderName = value;
                NotifyPropertyChanged(nameof(TraderName));
            }
        }
        public string InstShortName
        {
            get { return _InstShortName; }
            set
            {
                _InstShortName = value;
                NotifyPropertyChanged(nameof(InstShortName));
            }
        }
        public string DealerInstName
        {
            get { return _DealerInstName; }
            set
            {
                _DealerInstName = value;
                NotifyPropertyChanged(nameof(DealerInstName));
            }
        }
        public string DealerName
        {
            get { return _DealerName; }
            set
            {
                _DealerName = value;
                NotifyPropertyChanged(nameof(DealerName));
            }
        }
        public string InstUserName
        {
            get { return _InstUserName; }
            set
            {
                _InstUserName = value;
                NotifyPropertyChanged(nameof(InstUserName));
            }
        }
        public int SplitInstructionID
        {
            get { return _SplitInstructionID; }
            set
            {
                _SplitInstructionID = value;
                NotifyPropertyChanged(nameof(SplitInstructionID));
            }
        }
        public bool IsInstructionActive
        {
            get { return _IsInstructionActive; }
            set
            {
                _IsInstructionActive = value;
                NotifyPropertyChanged(nameof(IsInstructionActive));
            }
        }
        public string BuyOrSell
        {
            get { return _BuyOrSell; }
            set
            {
                _BuyOrSell = value;
                NotifyPropertyChanged(nameof(BuyOrSell));
            }
        }
        /// <summary>
        /// ScripID, ScripCode, NSEScripID and NSEScripCode are four separate values. None is
        /// derived from another here, so changing one leaves the others as they were.
        /// </summary>
        public string ScripID
        {
            get { return _ScripID; }
            set
            {
                _ScripID = value;
                NotifyPropertyChanged(nameof(ScripID));
            }
        }
        public string NSEScripID
        {
            get { return _NSEScripID; }
            set
            {
                _NSEScripID = value;
                NotifyPropertyChanged(nameof(NSEScripID));
            }
        }
        public string InstMemberDealer
        {
            get { return _InstMemberDealer; }
            set
            {
                _InstMemberDealer = value;
                NotifyPropertyChanged(nameof(InstMemberDealer));
            }
        }
        public string ScripCode
        {
            get { return _ScripCode; }
            set
            {
                _ScripCode = value;
                NotifyPropertyChanged(nameof(ScripCode));
            }
        }
        /// <summary>
        /// Unlike ScripCode, this starts with a non-null default taken from OARSConstants.
        /// Assigning null replaces that default outright, with no fallback.
        /// </summary>
        public string NSEScripCode
        {
            get { return _NSEScripCode; }
            set
            {
                _NSEScripCode = value;
                NotifyPropertyChanged(nameof(NSEScripCode));
            }
        }
        /// <summary>
        /// IsStartTime, IsEndTimeEOD and IsEndTimeCustom are plain bools stored independently.
        /// Nothing here makes the two end-time flags exclusive, and nothing clears StartTime or
        /// EndTime when a flag changes.
        /// </summary>
        public bool IsStartTime
        {
            get { return _IsStartTime; }
            set
            {
                _IsStartTime = value;
                NotifyPropertyChanged(nameof(IsStartTime));
            }
        }
        public string StartTime
        {
            get { return _StartTime; }
            set
            {
                _StartTime = value;
                NotifyPropertyChanged(nameof(StartTime));
            }
        }
        public bool IsEndTimeEOD
        {
            get { return _IsEndTimeEOD; }
            set
            {
                _IsEndTimeEOD = value;
                NotifyPropertyChanged(nameof(IsEndTimeEOD));
            }
        }
        /// <summary>
        /// CopyParentInst and IsManualInstruction store without notifying, so a bound view is not
        /// told of their changes.
        /// </summary>
        public string CopyParentInst
        {
            get { return _CopyParentInst; }
            set { _CopyParentInst = value; }
        }
        public string IsManualInstruction
        {
            get { return _IsManualInstruction; }
            set { _IsManualInstruction = value; }
        }
        /// <summary>
        /// AUDFlag does not copy its old value into PreviousAUDFlag. A caller that needs the
        /// earlier flag must assign PreviousAUDFlag before overwriting this one, or the old value
        /// is lost.
        /// </summary>
        public string AUDFlag
        {
            get { return _AUDFlag; }
            set
            {
                _AUDFlag = value;
                NotifyPropertyChanged(nameof(AUDFlag));
            }
        }
        public string PreviousAUDFlag
        {
            get { return _PreviousAUDFlag; }
            set
            {
                _PreviousAUDFlag = value;
                NotifyPropertyChanged(nameof(PreviousAUDFlag));
            }
        }
        public bool IsEndTimeCustom
        {
            get { return _IsEndTimeCustom; }
            set
            {
                _IsEndTimeCustom = value;
                NotifyPropertyChanged(nameof(IsEndTimeCustom));
            }
        }
        public string EndTime
        {
            get { return _EndTime; }
            set
            {
                _EndTime = value;
                NotifyPropertyChanged(nameof(EndTime));
            }
        }
        /// <summary>
        /// Duration, Interval and MaxVolume are kept as text and are not parsed or range-checked
        /// here. IsMaxVolume is stored separately and does not clear or validate MaxVolume.
        /// </summary>
        public string Duration
        {
            get { return _Duration; }
            set
            {
                _Duration = value;
                NotifyPropertyChanged(nameof(Duration));
            }
        }
        public string Interval
        {
            get { return _Interval; }
            set
            {
                _Interval = value;
                NotifyPropertyChanged(nameof(Interval));
            }
        }
        public bool IsMaxVolume
        {
            get { return _IsMaxVolume; }
            set
            {
                _IsMaxVolume = value;
                NotifyPropertyChanged(nameof(IsMaxVolume));
            }
        }
        public string MaxVolume
        {
            get { return _MaxVolume; }
            set
            {
                _MaxVolume = value;
                NotifyPropertyChanged(nameof(MaxVolume));
            }
        }
        /// <summary>
        /// Until set, this holds the PriceConditionType member whose value is 0, because enum
        /// fields default to zero. The same applies to Retention, InstructionType and
        /// InstructionStatus.
        /// </summary>
        public PriceConditionType PriceCondition
        {
            get { return _PriceCondition; }
            set
            {
                _PriceCondition = value;
                NotifyPropertyChanged(nameof(PriceCondition));
            }
        }
        /// <summary>
        /// The IsChange properties are text markers, one per editable field such as PriceCondition,
        /// ConditionPrice, StartTime, Account or Retention. None of them is set automatically when
        /// the matching property changes, so whoever edits a field must also set its marker.
        /// </summary>
        public string IsChangePriceCondition
        {
            get { return _IsChangePriceCondition; }
            set
            {
                _IsChangePriceCondition = value;
                NotifyPropertyChanged(nameof(IsChangePriceCondition));
            }
        }
        public string IsChangeConditionPrice
        {
            get { return _IsChangeConditionPrice; }
            set
            {
                _IsChangeConditionPrice = value;
                NotifyPropertyChanged(nameof(IsChangeConditionPrice));
            }
        }
        public string IsChangeInstruction
        {
            get { return _IsChangeInstruction; }
            set
            {
                _IsChangeInstruction = value;
                NotifyPropertyChanged(nameof(IsChangeInstruction));
            }
        }
        public string IsChangeSplitIncreamentalQuantity
        {
            get { return _IsChangeSplitIncreamentalQuantity; }
            set
            {
                _IsChangeSplitIncreamentalQuantity = value;
                NotifyPropertyChanged(nameof(IsChangeSplitIncreamentalQuantity));
            }
        }
        public string IsChangeStartTime
        {
            get { return _IsChangeStartTime; }
            set
            {
                _IsChangeStartTime = value;
                NotifyPropertyChanged(nameof(IsChangeStartTime));
            }
        }
        public string IsChangeEndTime
        {
            get { return _IsChangeEndTime; }
            set
            {
                _IsChangeEndTime = value;
                NotifyPropertyChanged(nameof(IsChangeEndTime));
            }
        }
        public string IsChangeInterval
        {
            get { return _IsChangeInterval; }
            set
            {
                _IsChangeInterval = value;
                NotifyPropertyChanged(nameof(IsChangeInterval));
            }
        }
        public string IsChangeDuration
        {
            get { return _IsChangeDuration; }
            set
            {
                _IsChangeDuration = value;
                NotifyPropertyChanged(nameof(IsChangeDuration));
            }
        }
        public string IsChangeMaxVolume
        {
            get { return _IsChangeMaxVolume; }
            set
            {
                _IsChangeMaxVolume = value;
                NotifyPropertyChanged(nameof(IsChangeMaxVolume));
            }
        }
        public string IsChangeAccount
        {
            get { return _IsChangeAccount; }
            set
            {
                _IsChangeAccount = value;
                NotifyPropertyChanged(nameof(IsChangeAccount));
            }
        }
        public string IsChangeRetention
        {
            get { return _IsChangeRetention; }
            set
            {
                _IsChangeRetention = value;
                NotifyPropertyChanged(nameof(IsChangeRetention));
            }
        }
        public string IsChangeDisclosedQuantity
        {
            get { return _IsChangeDisclosedQuantity; }
            set
            {
                _IsChangeDisclosedQuantity = value;
                NotifyPropertyChanged(nameof(IsChangeDisclosedQuantity));
            }
        }
        public string IsChangeInstructionType
        {
            get { return _IsChangeInstructionType; }
            set
            {
                _IsChangeInstructionType = value;
                NotifyPropertyChanged(nameof(IsChangeInstructionType));
            }
        }
        public string ConditionPrice
        {
            get { return _ConditionPrice; }
            set
            {
                _ConditionPrice = value;
                // Non-null text is converted with Convert.ToDecimal, which parses under the
                // current culture. The result becomes ConditionPriceSort, whose notification is
                // raised before ConditionPrice's own. Example: "125.50" gives 125.50m, while null
                // leaves the previous sort value in place. Empty or non-numeric text makes
                // Convert.ToDecimal throw FormatException after _ConditionPrice is stored but
                // before ConditionPrice is notified.
                if (ConditionPrice != null) ConditionPriceSort = Convert.ToDecimal(ConditionPrice);
                NotifyPropertyChanged(nameof(ConditionPrice));
            }
        }

        /// <summary>
        /// ConditionPriceSort can also be set directly, and then it need not match ConditionPrice.
        /// The string setter overwrites it on its next non-null assignment.
        /// </summary>
        public decimal ConditionPriceSort
        {
            get { return _ConditionPriceSort; }
            set
            {
                _ConditionPriceSort = value;
                NotifyPropertyChanged(nameof(ConditionPriceSort));
            }
        }

        public string Account
        {
            get { return _Account; }
            set
            {
                _Account = value;
                NotifyPropertyChanged(nameof(Account));
            }
        }
        /// <summary>
        /// Retention and InstructionType are enums with no validation here. Any value cast to the
        /// enum type is stored as given.
        /// </summary>
        public RetType Retention
        {
            get { return _Retention; }
            set
            {
                _Retention = value;
                NotifyPropertyChanged(nameof(Retention));
            }
        }
        public CommonFrontEnd.Common.Enumerations.OrderPriceType InstructionType
        {
            get { return _InstructionType; }
            set
            {
                _InstructionType = value;
                NotifyPropertyChanged(nameof(InstructionType));
            }
        }
        public string SplitQuantity
        {
            get { return _SplitQuantity; }
            set
            {
                _SplitQuantity = value;
                // Same conversion as ConditionPrice. Non-null text such as "1000" sets
                // SplitQuantitySort to 1000m, and null keeps the old sort value. Text that is not
                // a number throws from Convert.ToDecimal after _SplitQuantity is already stored.
                if (SplitQuantity != null) SplitQuantitySort = Convert.ToDecimal(SplitQuantity);
                NotifyPropertyChanged(nameof(SplitQuantity));
            }
        }

        public decimal SplitQuantitySort
        {
            get { return _SplitQuantitySort; }
            set
            {
                _SplitQuantitySort = value;
                NotifyPropertyChanged(nameof(SplitQuantitySort));
            }
        }

        /// <summary>
        /// SplitTradedQuantity, SplitDeletedQuantity, OtherTerminalQuantity and
        /// OtherTerminalTradedQuantity are independent longs. Nothing here sums them or checks them
        /// against SplitQuantity, so any balance has to be computed outside this class.
        /// </summary>
        public long SplitTradedQuantity
        {
            get { return _SplitTradedQuantity; }
            set
            {
                _SplitTradedQuantity = value;
                NotifyPropertyChanged(nameof(SplitTradedQuantity));
            }
        }

        public long SplitDeletedQuantity
        {
            get { return _SplitDeletedQuantity; }
            set
            {
                _SplitDeletedQuantity = value;
                NotifyPropertyChanged(nameof(SplitDeletedQuantity));
            }
        }

        public long OtherTerminalQuantity
        {
            get { return _OtherTerminalQuantity; }
            set
            {
                _OtherTerminalQuantity = value;
                NotifyPropertyChanged(nameof(OtherTerminalQuantity));
            }
        }

        public long OtherTerminalTradedQuantity
        {
            get { return _OtherTerminalTradedQuantity; }
            set
            {
                _OtherTerminalTradedQuantity = value;
                NotifyPropertyChanged(nameof(OtherTerminalTradedQuantity));
            }
        }

        public long SplitIncreamentalQuantity
        {
            get { return _SplitIncreamentalQuantity; }
            set
            {
                _SplitIncreamentalQuantity = value;
                // This conversion always runs, because a long is never null and every long fits
                // exactly in a decimal. Example: 250 gives SplitIncreamentalQuantitySort 250m, and
                // that notification is raised before SplitIncreamentalQuantity's own.
                SplitIncreamentalQuantitySort = Convert.ToDecimal(SplitIncreamentalQuantity);
                NotifyPropertyChanged(nameof(SplitIncreamentalQuantity));
            }
        }

        public decimal SplitIncreamentalQuantitySort
        {
            get { return _SplitIncreamentalQuantitySort; }
            set
            {
                _SplitIncreamentalQuantitySort = value;
                NotifyPropertyChanged(nameof(SplitIncreamentalQuantitySort));
            }
        }
        /// <summary>
        /// Unlike Quantity and SplitQuantity, this text has no decimal companion and is never
        /// parsed here, so any string is accepted.
        /// </summary>
        public string DisclosedQuantity
        {
            get { return _DisclosedQuantity; }
            set
            {
                _DisclosedQuantity = value;
                NotifyPropertyChanged(nameof(DisclosedQuantity));
            }
        }
        /// <summary>
        /// MemberID and TraderID are not combined into MemberTrader or DisplayMemTrdId here. Those
        /// strings are assigned separately.
        /// </summary>
        public int MemberID
        {
            get { return _MemberID; }
            set
            {
                _MemberID = value;
                NotifyPropertyChanged(nameof(MemberID));
            }
        }
        public int TraderID
        {
            get { return _TraderID; }
            set
            {
                _TraderID = value;
                NotifyPropertyChanged(nameof(TraderID));
            }
        }

        public string MemberTrader
        {
            get { return _MemberTrader; }
            set
            {
                _MemberTrader = value;
                NotifyPropertyChanged(nameof(MemberTrader));
            }
        }

        public bool IsGetParentInstruction
        {
            get { return _IsGetParentInstruction; }
            set
            {
                _IsGetParentInstruction = value;
                NotifyPropertyChanged(nameof(IsGetParentInstruction));
            }
        }

        public string Instruction
        {
            get { return _Instruction; }
            set
            {
                _Instruction = value;
                NotifyPropertyChanged(nameof(Instruction));
            }
        }

        /// <summary>
        /// This is a stored flag only. Setting it does not change DeletedQuantity,
        /// IsInstructionActive or InstructionStatus.
        /// </summary>
        public bool IsDeleted
        {
            get { return _IsDeleted; }
            set
            {
                _IsDeleted = value;
                NotifyPropertyChanged(nameof(IsDeleted));
            }
        }
        /// <summary>
        /// LastUpdated, LastTradeTime, FirstTradeTime and LastUpdateInDateTimeFormat are separate
        /// strings. None is parsed or reformatted from another in this class.
        /// </summary>
        public string LastUpdated
        {
            get { return _LastUpdated; }
            set
            {
                _LastUpdated = value;
                NotifyPropertyChanged(nameof(LastUpdated));
            }
        }
        public string LastTradeTime
        {
            get { return _LastTradeTime; }
            set
            {
                _LastTradeTime = value;
                NotifyPropertyChanged(nameof(LastTradeTime));
            }
        }
        public string FirstTradeTime
        {
            get { return _FirstTradeTime; }
            set
            {
                _FirstTradeTime = value;
                NotifyPropertyChanged(nameof(FirstTradeTime));
            }
        }

        public string LastUpdateInDateTimeFormat
        {
            get { return _LastUpdateInDateTimeFormat; }
            set
            {
                _LastUpdateInDateTimeFormat = value;
                NotifyPropertyChanged(nameof(LastUpdateInDateTimeFormat));
            }
        }

        public int UserId
        {
            get { return _UserId; }
            set
            {
                _UserId = value;
                NotifyPropertyChanged(nameof(UserId));
            }
        }

        public int DealerId
        {
            get { return _DealerId; }
            set
            {
                _DealerId = value;
                NotifyPropertyChanged(nameof(DealerId));
            }
        }
        /// <summary>
        /// Setting this does not record the old value in InstructionStatusBeforeAcceptReject. If
        /// the earlier status is needed, that copy has to be taken before this property is
        /// overwritten.
        /// </summary>
        public InstructionStatus InstructionStatus
        {
            get { return _InstructionStatus; }
            set
            {
                _InstructionStatus = value;
                NotifyPropertyChanged(nameof(InstructionStatus));
            }
        }
        /// <summary>
        /// InstructionStatusDescription and NewInstructionStatusDescription are text set by
        /// callers. They are not computed from InstructionStatus, so the description can lag behind
        /// a status change.
        /// </summary>
        public string InstructionStatusDescription
        {
            get { return _InstructionStatusDescription; }
            set
            {
                _InstructionStatusDescription = value;
                NotifyPropertyChanged(nameof(InstructionStatusDescription));
            }
        }
        public string NewInstructionStatusDescription
        {
            get { return _NewInstructionStatusDescription; }
            set
            {
                _NewInstructionStatusDescription = value;
                NotifyPropertyChanged(nameof(NewInstructionStatusDescription));
            }
        }

        public bool IsAdminInstruction
        {
            get { return _IsAdminInstruction; }
            set
            {
                _IsAdminInstruction = value;
                NotifyPropertyChanged(nameof(IsAdminInstruction));
            }
        }
        /// <summary>
        /// TradedQuantity, BalanceQuantity, AcceptedQuantity and DeletedQuantity are stored as
        /// given. No setter here keeps BalanceQuantity equal to any sum or difference of the
        /// others.
        /// </summary>
        public long TradedQuantity
        {
            get { return _TradedQuantity; }
            set
            {
                _TradedQuantity = value;
                NotifyPropertyChanged(nameof(TradedQuantity));
            }
        }
        public long BalanceQuantity
        {
            get { return _BalanceQuantity; }
            set
            {
                _BalanceQuantity = value;
                NotifyPropertyChanged(nameof(BalanceQuantity));
            }
        }
        public long AcceptedQuantity
        {
            get { return _AcceptedQuantity; }
            set
            {
                _AcceptedQuantity = value;
                NotifyPropertyChanged(nameof(AcceptedQuantity));
            }
        }
        public long DeletedQuantity
        {
            get { return _DeletedQuantity; }
            set
            {
                _DeletedQuantity = value;
                NotifyPropertyChanged(nameof(DeletedQuantity));
            }
        }
        public int InstMember
        {
            get { return _InstMember; }
            set
            {
                _InstMember = value;
                NotifyPropertyChanged(nameof(InstMember));
            }
        }
        public int InstDealer
        {
            get { return _InstDealer; }
            set
            {
                _InstDealer = value;
                NotifyPropertyChanged(nameof(InstDealer));
            }
        }
        /// <summary>
        /// PriceInDecimal stores without calling NotifyPropertyChanged, so bindings are not told
        /// when it changes.
        /// </summary>
        public decimal PriceInDecimal
        {
            get { return _PriceInDecimal; }
            set
            {
                _PriceInDecimal = value; }
        }
        public string Price
        {
            get { return _Price; }
            set
            {
                _Price = value;
                NotifyPropertyChanged(nameof(Price));
            }
        }
        /// <summary>
        /// Unlike PriceInDecimal, this decimal notifies. It is still not tied to
        /// OtherTerminalPrice, and neither setter updates the other.
        /// </summary>
        public decimal OtherTerminalPriceInDecimal
        {
            get { return _OtherTerminalPriceInDecimal; }
            set
            {
                _OtherTerminalPriceInDecimal = value;
                NotifyPropertyChanged(nameof(OtherTerminalPriceInDecimal));
            }
        }
        public string OtherTerminalPrice
        {
            get { return _OtherTerminalPrice; }
            set
            {
                _OtherTerminalPrice = value;
                NotifyPropertyChanged(nameof(OtherTerminalPrice));
            }
        }
        public long ExchangeQuantity
        {
            get { return _ExchangeQuantity; }
            set
            {
                _ExchangeQuantity = value;
                NotifyPropertyChanged(nameof(ExchangeQuantity));
            }
        }
        /// <summary>
        /// No notification is raised here, so a bound view is not told when this changes. It holds
        /// the zero-valued InstructionStatus until assigned.
        /// </summary>
        public InstructionStatus InstructionStatusBeforeAcceptReject
        {
            get { return _InstructionStatusBeforeAcceptReject; }
            set { _InstructionStatusBeforeAcceptReject = value; }
        }

        public string RequestType
        {
            get { return _RequestType; }
            set
            {
                _RequestType = value;
                NotifyPropertyChanged(nameof(RequestType));
            }
        }
        public string RejectionReason
        {
            get { return _RejectionReason; }
            set
            {
                _RejectionReason = value;
                NotifyPropertyChanged(nameof(RejectionReason));
            }
        }
        public string Quantity
        {
            get { return _Quantity; }
            set
            {
                _Quantity = value;
                // Non-null text feeds QuantitySort through Convert.ToDecimal, for example "75" to
                // 75m. ParentPendingQuantity, PendingQuantity and PendingToSubmitQuantity are not
                // derived from Quantity.
                if (Quantity != null) QuantitySort = Convert.ToDecimal(Quantity);
                NotifyPropertyChanged(nameof(Quantity));
            }
        }
        public long ParentPendingQuantity
        {
            get { return _ParentPendingQuantity; }
            set
            {
                _ParentPendingQuantity = value;
                NotifyPropertyChanged(nameof(ParentPendingQuantity));
            }
        }
        public decimal QuantitySort
        {
            get { return _QuantitySort; }
            set
            {
                _QuantitySort = value;
                NotifyPropertyChanged(nameof(QuantitySort));
            }
        }
        public long PendingToSubmitQuantity
        {
            get { return _PendingToSubmitQuantity; }
            set
            {
                _PendingToSubmitQuantity = value;
                NotifyPropertyChanged(nameof(PendingToSubmitQuantity));
            }
        }
        public long PendingQuantity
        {
            get { return _PendingQuantity; }
            set
            {
                _PendingQuantity = value;
                NotifyPropertyChanged(nameof(PendingQuantity));
            }
        }
        /// <summary>
        /// AvgPrice is a long stored as given and is not the source of AvgPriceInString or
        /// TradeAvgPriceSort.
        /// </summary>
        public long AvgPrice
        {
            get { return _AvgPrice; }
            set
            {
                _AvgPrice = value;
                NotifyPropertyChanged(nameof(AvgPrice));
            }
        }
        public string AvgPriceInString
        {
            get { return _AvgPriceInString; }
            set
            {
                _AvgPriceInString = value;
                // This setter checks for both null and empty text, unlike the other string-to-sort
                // setters. Clearing the average to "" stores the empty text and leaves
                // TradeAvgPriceSort at its last value. "1234.5" sets it to 1234.5m, while other
                // non-numeric text, such as a single space, still throws from Convert.ToDecimal.
                if (AvgPriceInString != null && AvgPriceInString != string.Empty) TradeAvgPriceSort = Convert.ToDecimal(AvgPriceInString);
                NotifyPropertyChanged(nameof(AvgPriceInString));
            }
        }

        /// <summary>
        /// Filled only by the AvgPriceInString setter or by a direct assignment here. It is not
        /// computed from AvgPrice or AvgInPaisa.
        /// </summary>
        public decimal TradeAvgPriceSort
        {
            get { return _TradeAvgPriceSort; }
            set
            {
                _TradeAvgPriceSort = value;
                NotifyPropertyChanged(nameof(TradeAvgPriceSort));
            }
        }
        public int AvgInPaisa
        {
            get { return _AvgInPaisa; }
            set
            {
                _AvgInPaisa = value;
                NotifyPropertyChanged(nameof(AvgInPaisa));
            }
        }
        public int UniqueIdentifierID
        {
            get { return _UniqueIdentifierID; }
            set
            {
                _UniqueIdentifierID = value;
                NotifyPropertyChanged(nameof(UniqueIdentifierID));
            }
        }
        public string GeneratedFrom
        {
            get { return _GeneratedFrom; }
            set
            {
                _GeneratedFrom = value;
                NotifyPropertyChanged(nameof(GeneratedFrom));
            }
        }
        /// <summary>
        /// TotalTradedValue and TotalSplitAssignedQty are stored totals. They are not accumulated
        /// from split or trade quantities in this class.
        /// </summary>
        public long TotalTradedValue
        {
            get { return _TotalTradedValue; }
            set
            {
                _TotalTradedValue = value;
                NotifyPropertyChanged(nameof(TotalTradedValue));
            }
        }
        public long TotalSplitAssignedQty
        {
            get { return _TotalSplitAssignedQty; }
            set
            {
                _TotalSplitAssignedQty = value;
                NotifyPropertyChanged(nameof(TotalSplitAssignedQty));
            }
        }
        public string IsOnlineUMS
        {
            get { return _IsOnlineUMS; }
            set 
            { 
            // IsOnlineUMS stores without notifying, like the other unannounced text flags.
            _IsOnlineUMS = value; }
        }
        /// <summary>
        /// Each numeric creator or updater id has a Display string partner. The setters never
        /// convert between them, so both halves must be assigned to stay consistent.
        /// </summary>
        public int CreatedMemberBy
        {
            get { return _CreatedMemberBy; }
            set
            {
                _CreatedMemberBy = value;
                NotifyPropertyChanged(nameof(CreatedMemberBy));
            }
        }
        public string DisplayCreatedMemberBy
        {
            get { return _DisplayCreatedMemberBy; }
            set
            {
                _DisplayCreatedMemberBy = value;
                NotifyPropertyChanged(nameof(DisplayCreatedMemberBy));
            }
        }
        public int CreatedTraderBy
        {
            get { return _CreatedTraderBy; }
            set
            {
                _CreatedTraderBy = value;
                NotifyPropertyChanged(nameof(CreatedTraderBy));
            }
        }
        public string DisplayCreatedTraderBy
        {
            get { return _DisplayCreatedTraderBy; }
            set
            {
                _DisplayCreatedTraderBy = value;
                NotifyPropertyChanged(nameof(DisplayCreatedTraderBy));
            }
        }
        public int UpdatedMemberBy
        {
            get { return _UpdatedMemberBy; }
            set
            {
                _UpdatedMemberBy = value;
                NotifyPropertyChanged(nameof(UpdatedMemberBy));
            }
        }
        public string DisplayUpdatedMemberBy
        {
            get { return _DisplayUpdatedMemberBy; }
            set
            {
                _DisplayUpdatedMemberBy = value;
                NotifyPropertyChanged(nameof(DisplayUpdatedMemberBy));
            }
        }
        public int UpdatedTraderBy
        {
            get { return _UpdatedTraderBy; }
            set
            {
                _UpdatedTraderBy = value;
                NotifyPropertyChanged(nameof(UpdatedTraderBy));
            }
        }
        public string DisplayUpdatedTraderBy
        {
            get { return _DisplayUpdatedTraderBy; }
            set
            {
                _DisplayUpdatedTraderBy = value;
                NotifyPropertyChanged(nameof(DisplayUpdatedTraderBy));
            }
        }
        /// <summary>
        /// FundManagerId and FundManagerName are likewise independent. The name is not looked up
        /// from the id here.
        /// </summary>
        public int FundManagerId
        {
            get { return _FundManagerId; }
            set
            {
                _FundManagerId = value;
                NotifyPropertyChanged(nameof(FundManagerId));
            }
        }
        public string FundManagerName
        {
            get { return _FundManagerName; }
            set
            {
                _FundManagerName = value;
                NotifyPropertyChanged(nameof(FundManagerName));
            }
        }
        /// <summary>
        /// BoltMember, InstTrader, BoltTrader, InstMember and InstDealer are separate ints that
        /// default to 0. None is derived from MemberID, TraderID or DealerId.
        /// </summary>
        public int BoltMember
        {
            get { return _BoltMember; }
            set
            {
                _BoltMember = value;
                NotifyPropertyChanged(nameof(BoltMember));
            }
        }
        public int InstTrader
        {
            get { return _InstTrader; }
            set
            {
                _InstTrader = value;
                NotifyPropertyChanged(nameof(InstTrader));
            }
        }
        public int BoltTrader
        {
            get { return _BoltTrader; }
            set
            {
                _BoltTrader = value;
                NotifyPropertyChanged(nameof(BoltTrader));
            }
        }
        public string OnBehalfDealer
        {
            get { return _OnBehalfDealer; }
            set
            {
                _OnBehalfDealer = value;
                NotifyPropertyChanged(nameof(OnBehalfDealer));
            }
        }
        /// <summary>
        /// This property starts with a lowercase letter, unlike the others. Any name-based lookup
        /// or notification listener must use that exact spelling.
        /// </summary>
        public bool isSplitUpdated
        {
            get { return _isSplitUpdated; }
            set
            {
                _isSplitUpdated = value;
                NotifyPropertyChanged(nameof(isSplitUpdated));
            }
        }
        /// <summary>
        /// Stored as given and not computed from SplitTradedQuantity and SplitQuantity here. No
        /// range, such as 0 to 100, is enforced.
        /// </summary>
        public decimal SplitPercentExecution
        {
            get { return _SplitPercentExecution; }
            set
            {
                _SplitPercentExecution = value;
                NotifyPropertyChanged(nameof(SplitPercentExecution));
            }
        }
        public string DisplayMemTrdId
        {
            get { return _DisplayMemTrdId; }
            set
            {
                _DisplayMemTrdId = value;
                NotifyPropertyChanged(nameof(DisplayMemTrdId));
            }
        }

        /// <summary>
        /// IsParentQuickSplit and IsBulkSplit are auto-properties that start false and raise no
        /// notification when changed.
        /// </summary>
        public bool IsParentQuickSplit 
        { 
            get; 
            set; 
        } = false;

        public bool IsBulkSplit
        {
            get;
            set;
        } = false;

        /// <summary>
        /// ExceededLimit is text that starts as OARSConstants.False, and ExceededLimitResp is an
        /// int that starts at 0. Neither notifies, and setting one does not update the other.
        /// </summary>
        public string ExceededLimit
        {
            get;
            set;
        } = OARSConstants.False;

        public int ExceededLimitResp
        {
            get;
            set;
        } = 0;

        /// <summary>
        /// The four market-volume snapshots are set independently. A First value is not frozen
        /// after its first assignment, so nothing here stops a later call from overwriting it.
        /// </summary>
        public long MktVolZALVITRO_First
        {
            get => _MktVolZALVITRO_First; 
            set 
            { 
            _MktVolZALVITRO_First = value; NotifyPropertyChanged(nameof(MktVolZALVITRO_First));
            }
        }

        public long MktVolNSE_First
        {
            get => _MktVolNSE_First; 
            set 
            { 
            _MktVolNSE_First = value; NotifyPropertyChanged(nameof(MktVolNSE_First));
            }
        }

        public long MktVolZALVITRO_Last
        {
            get => _MktVolZALVITRO_Last; 
            set 
            { 
            _MktVolZALVITRO_Last = value; NotifyPropertyChanged(nameof(MktVolZALVITRO_Last));
            }
        }

        public long MktVolNSE_Last
        {
            get => _MktVolNSE_Last; 
            set 
            { 
            _MktVolNSE_Last = value; NotifyPropertyChanged(nameof(MktVolNSE_Last));
            }
        }

        /// <summary>
        /// Stored as given. It is not worked out from MktVolZALVITRO_First and MktVolZALVITRO_Last here, so
        /// whoever sets those volumes must also set this.
        /// </summary>
        public long DeltaMktVolZALVITRO
        {
            get => _DeltaMktVolZALVITRO; 
            set 
            { 
            _DeltaMktVolZALVITRO = value; NotifyPropertyChanged(nameof(DeltaMktVolZALVITRO));
            }
        }

        /// <summary>
        /// Like DeltaMktVolZALVITRO, this is not computed from MktVolNSE_First and MktVolNSE_Last.
        /// With First 1,000 and Last 4,500 it still reads 0 until something assigns it.
        /// </summary>
        public long DeltaMktVolNSE
        {
            get => _DeltaMktVolNSE; 
            set 
            { 
            _DeltaMktVolNSE = value; NotifyPropertyChanged(nameof(DeltaMktVolNSE));
            }
        }

        public bool SplitColor
        {
            get { return _SplitColor; }
            set
            {
                _SplitColor = value;
                NotifyPropertyChanged(nameof(SplitColor));
            }
        }

        public bool NoBrokerLoggedin
        {
            get { return _NoBrokerLoggedin; }
            set
            {
                _NoBrokerLoggedin = value;
                NotifyPropertyChanged(nameof(NoBrokerLoggedin));
            }
        }

        public bool TraderLoginStatus
        {
            get { return _TraderLoginStatus; }
            set
            {
                _TraderLoginStatus = value;
                NotifyPropertyChanged(nameof(TraderLoginStatus));
            }
        }

        /// <summary>
        /// Held as a short with no enum or range check here. Any short value is accepted, and it
        /// defaults to 0.
        /// </summary>
        public short AutoRecallStatus
        {
            get { return _AutoRecallStatus; }
            set
            {
                _AutoRecallStatus = value;
                NotifyPropertyChanged(nameof(AutoRecallStatus));
            }
        }

        /// <summary>
        /// Unlike ConditionPrice and SplitQuantity, ModifiedConditionPrice and
        /// ModifiedSplitQuantity have no sort companion and are never parsed. Any text, including
        /// empty or non-numeric, is stored without error.
        /// </summary>
        public string ModifiedConditionPrice
        {
            get { return _ModifiedConditionPrice; }
            set
            {
                _ModifiedConditionPrice = value;
                NotifyPropertyChanged(nameof(ModifiedConditionPrice));
            }
        }

        public string ModifiedSplitQuantity
        {
            get { return _ModifiedSplitQuantity; }
            set
            {
                _ModifiedSplitQuantity = value;
                NotifyPropertyChanged(nameof(ModifiedSplitQuantity));
            }
        }
    }
}
