/*
 * One instrument row for scrip profiling, with equity, derivative, multi-leg and index fields
 * flattened into a single bindable object. Only properties with a private backing member and a
 * call to NotifyPropertyChanged raise PropertyChanged when set. The plain auto-properties change
 * without notice, so bound views do not see later updates to them. The two selection flags read
 * static switches on ScripProfilingVM, which decide when a row's selection may change.
 */
using System;
using System.ComponentModel;

namespace CommonFrontEnd.Model.Profiling
{
    public class ScripProfModel : INotifyPropertyChanged
    {
        private string expDate_ { get; set; }
        /// <summary>
        /// Set independently of Expiry, ExpiryDate and DisplayExpiry; nothing here keeps the four
        /// in step.
        /// </summary>
        public string expDate { get { return expDate_; } set { expDate_ = value; NotifyPropertyChanged(b.wn.싩싊()); } }

        /// <summary>
        /// Plain integer indicators; assigning them raises no change notification.
        /// </summary>
        public int GSM { get; set; }
        public int ASM { get; set; }
        public int SMS { get; set; }
        public int IRP { get; set; }

        /// <summary>
        /// Starts at 0, and nothing in this class assigns it, so whoever creates the row sets any
        /// position.
        /// </summary>
        public int Index { get; set; } = 0;
        private string FileName_;
        public string FileName { get { return FileName_; } set { FileName_ = value; NotifyPropertyChanged(b.wn.싉싮()); } }

        private bool _IsSelected { get; set; }
        /// <summary>
        /// The setter is gated by the static ScripProfilingVM.isSelectedTrue. Because the gate is
        /// static, it opens or closes selection for every ScripProfModel instance at once.
        /// </summary>
        public bool IsSelected
        {
            get
            {
                return _IsSelected;
            }
            set
            {
                // While the flag is false, the assignment is dropped with no notification. For
                // example, with the flag false, setting true leaves IsSelected false. Once the
                // flag is true, the same assignment stores true and raises PropertyChanged.
                if (CommonFrontEnd.ViewModel.ScripProfilingVM.isSelectedTrue)
                {
                    _IsSelected = value;
                    NotifyPropertyChanged(b.wn.슱싏());
                }
            }
        }
        /// <summary>
        /// The identity fields start at 0, string.Empty or a space character rather than null, so
        /// they can be read before they are filled.
        /// </summary>
        public long ScripCode { get; set; } = 0;
        public string ExchangeCode { get; set; } = string.Empty;
        public int AssetTokenNumber { get; set; } = 0;

        public string ScripId { get; set; } = string.Empty;
        public string ScripName { get; set; } = string.Empty;
        public string PartitionId { get; set; } = string.Empty;
        public char SegmentFlag { get; set; } = ' ';
        public string GroupName { get; set; } = string.Empty;
        public char ScripType { get; set; } = ' ';
        public long FaceValue { get; set; } = 0;
        public int MarketLot { get; set; } = 0;
        public double TickSize { get; set; } = 0;
        public char ZalvitroExclusive { get; set; } = ' ';
        public char Status { get; set; } = ' ';
        public string ExDivDate { get; set; } = string.Empty;
        public string NoDelEndDate { get; set; } = string.Empty;
        public string NoDelStartDate { get; set; } = string.Empty;
        public string NewTickSize { get; set; } = string.Empty;
        public string IsinCode { get; set; } = string.Empty;
        public int CallAuctionIndicator { get; set; } = 0;
        public string BcStartDate { get; set; } = string.Empty;
        public string ExBonusDate { get; set; } = string.Empty;
        public string ExRightDate { get; set; } = string.Empty;
        public string Filler { get; set; } = string.Empty;
        public int Filler2 { get; set; } = 0;
        public string BcEndDate { get; set; } = string.Empty;
        public int Filler3 { get; set; } = 0;
        public int InstrumentType { get; set; } = 0;
        public int DecimalPoint { get; set; } = 0;
        private bool AllSelectedScrips_;
        /// <summary>
        /// Unlike IsSelected, this flag is not gated and notifies on every set.
        /// </summary>
        public bool AllSelectedScrips { get { return AllSelectedScrips_; } set { AllSelectedScrips_ = value; NotifyPropertyChanged(b.wn.슭슥()); } }

        // Option String ETC..
        public double strikePrice { get; set; }
        /// <summary>
        /// The strike price is held three ways: the double strikePrice, this decimal and the string
        /// StrikePrice. The class derives none from another, so code filling a row must set each
        /// form it uses, and only the string form notifies.
        /// </summary>
        public decimal strikePriceSort { get; set; }

        private string StrikePrice_ { get; set; }
        public string StrikePrice { get { return StrikePrice_; } set { StrikePrice_ = value; NotifyPropertyChanged(b.wn.싁()); } }

        private bool IsSelected1_ { get; set; }
        /// <summary>
        /// Gated by its own static flag, isSelectedTrue1, so this selection can be locked
        /// separately from IsSelected.
        /// </summary>
        public bool IsSelected1
        {
            get
            {
                return IsSelected1_;
            }
            set
            {
                if (CommonFrontEnd.ViewModel.ScripProfilingVM.isSelectedTrue1)
                {
                    IsSelected1_ = value;
                    NotifyPropertyChanged(b.wn.슱싙());
                }
            }
        }
        private bool Is4LSelected_ { get; set; }
        /// <summary>
        /// These flags are set and notified without any gate, unlike IsSelected and IsSelected1.
        /// </summary>
        public bool Is4LSelected { get { return Is4LSelected_; } set { Is4LSelected_ = value; NotifyPropertyChanged(b.wn.슭신()); } }
        private bool Is5LSelected_ { get; set; }
        public bool Is5LSelected { get { return Is5LSelected_; } set { Is5LSelected_ = value; NotifyPropertyChanged(b.wn.싩심()); } }
        private bool Is6LSelected_ { get; set; }
        public bool Is6LSelected { get { return Is6LSelected_; } set { Is6LSelected_ = value; NotifyPropertyChanged(b.wn.싩심()); } }
        /// <summary>
        /// String properties without an initializer, such as this one, Expiry and QuoteUnit, start
        /// as null rather than empty, so readers must handle null until they are assigned.
        /// </summary>
        public string AssetSymbol { get; set; }
        public string Asset { get; set; }
        public string AssetGroup { get; set; }
        public string Expiry { get; set; }
        private string ExpiryDate_ { get; set; } = string.Empty;
        /// <summary>
        /// Starts as string.Empty and notifies on set, unlike the plain Expiry and DisplayExpiry.
        /// </summary>
        public string ExpiryDate { get { return ExpiryDate_; } set { ExpiryDate_ = value; NotifyPropertyChanged(b.wn.싡()); } }
        public string DisplayExpiry { get; set; }
        public string OptionType { get; set; } = string.Empty;
        public string AssetDescription { get; set; }
        public int QuoteQty { get; set; } = 0;
        public string QuoteUnit { get; set; }
        public string ContractStart { get; set; }
        public string ContractEnd { get; set; }
        public string TenderStart { get; set; }
        public string TenderEnd { get; set; }
        public string DeliveryStart { get; set; }
        public string DeliveryEnd { get; set; }
        public string MaturityDate { get; set; }
        public string ScripDesc { get; set; }
        /// <summary>
        /// Each numerator and denominator pair starts at 0, and the class computes no ratio from
        /// them.
        /// </summary>
        public int PriceNumerator { get; set; } = 0;
        public int PriceDenominator { get; set; } = 0;
        public int GeneralNumerator { get; set; } = 0;
        public int GeneralDenominator { get; set; } = 0;
        public int LotNumerator { get; set; } = 0;
        public int LotDenominator { get; set; } = 0;
        public string TradingCurrency { get; set; }
        public int DeliveryWeight { get; set; } = 0;
        public string DeliveryUnit { get; set; }
        public string ProductMonth { get; set; }
        public string InstrumentLongName { get; set; }
        public int MaxOrderSize { get; set; } = 0;
        public string TradingUnit { get; set; }
        public long InstrumentID { get; set; } = 0;
        /// <summary>
        /// The char Precision and the int Precision1 are stored separately; neither is converted
        /// into the other here.
        /// </summary>
        public char Precision { get; set; } = ' ';
        public int Precision1 { get; set; } = 0;
        public int PartitionID { get; set; } = 0;
        public int ProductID { get; set; } = 0;
        public int CapacityGroupID { get; set; } = 0;
        public int DeliveryMechanism { get; set; } = 0;
        public int MinimumLotSize { get; set; } = 0;
        public int AllowedDeviationQty { get; set; } = 0;
        public int QuantityMultiplier { get; set; } = 0;
        public string SeriesCode { get; set; } = string.Empty;
        public string AssetClass { get; set; }
        public string UnderlyingIdentifier { get; set; }
        /// <summary>
        /// This long identifier is separate from the double SecurityID in the multi-leg block, and
        /// each is set on its own.
        /// </summary>
        public long SecurityID1 { get; set; } = 0;
        public string UnderlyingFutureTokenNo { get; set; }
        public string InstrumentName { get; set; } = string.Empty;
        public string ContractEndTimeIindicator { get; set; }
        public int RBIRate { get; set; } = 0;
        public int UnderlyingMarket { get; set; } = 0;
        public char ContractType { get; set; } = ' ';
        public string ProductCode { get; set; } = string.Empty;
        public int BasePrice { get; set; } = 0;
        public char DeleteFlag { get; set; } = ' ';
        public string DerScripGroup { get; set; }
        public int SeriesIDofleg1 { get; set; } = 0;
        public int SeriesIDofleg2 { get; set; } = 0;
        /// <summary>
        /// Public despite the leading underscore. Starts at 0, so a row that was never given a
        /// parent reads the same as one given 0.
        /// </summary>
        public long _ParentScripCode { get; set; } = 0;

        // MultiLeg
        public double SecurityID { get; set; } = 0;
        /// <summary>
        /// The multi-leg fields default to 0, a space or string.Empty, and none of them notifies.
        /// </summary>
        public int StrategyID { get; set; } = 0;
        public int NoofLegsinStrategy { get; set; } = 0;
        public char Eligibility { get; set; } = ' ';
        public string ProductType { get; set; } = string.Empty;
        public long NTAScripCode { get; set; } = 0;
        public string AssetCode { get; set; } = string.Empty;
        public string AssetCode1 { get; set; } = string.Empty;
        public int ComplexInstrumentType { get; set; } = 0;
        public int UnderlyingId { get; set; } = 0;

        // Index
        public string IndexID { get; set; } = string.Empty;
        /// <summary>
        /// The index fields, like the multi-leg ones, are plain auto-properties with zero or empty
        /// defaults.
        /// </summary>
        public int NoOfConstituents { get; set; } = 0;
        public int IndexCodeSub { get; set; } = 0;
        public int ScripCodeSyb { get; set; } = 0;
        public long NoOfShares { get; set; } = 0;

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Every notifying setter routes through here after storing its value. If nothing is
        /// subscribed, the call has no effect.
        /// </summary>
        private void NotifyPropertyChanged(string propertyName = "")
        {
            if (this.PropertyChanged != null)
                this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
