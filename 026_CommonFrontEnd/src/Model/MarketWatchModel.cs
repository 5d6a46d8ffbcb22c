/*
 * Holds one grid row as a set of bindable values. Each instance property keeps a private backing
 * field, and its setter sends every write through Set, which stores the value and then raises
 * PropertyChanged under the property's own name, so a bound cell re-reads it. The static brushes
 * are not per row: all instances share them, and they raise no change event of their own. Most
 * values are kept as text exactly as written, and the rest as double, long, int or bool; nothing
 * here parses, rounds or compares them. Index0 and LstUpdtTimeL0 own no field and forward to Index
 * and LastTradeTime0.
 */
using System.ComponentModel;
using System.Runtime.CompilerServices;
using System.Windows.Media;

namespace CommonFrontEnd.Model
{
    /// <summary>
    /// One row of the touchline (market watch) grid: the scrip and up to three legs (suffixes 0, 1, 2),
    /// its broadcast values, the flags that colour a changed cell and the formula columns.
    /// </summary>
    public class MarketWatchModel : INotifyPropertyChanged
    {
        /// <summary>
        /// Nested enums number their members from 0 in the order written, so UserDefine is 0 and
        /// INST is 5. Inserting or reordering a member shifts the number of every member after it,
        /// which matters wherever the number rather than the name is stored or compared.
        /// </summary>
        public enum FileType { UserDefine, PreDefine, Indices, MarketMovers, Touchline, INST }

        /// <summary>
        /// The same numbering holds here, from MarketWatch1 at 0 to ZALVITROSensex at 6. ToString
        /// on a member gives its name exactly as spelled here, so renaming a member changes that
        /// text.
        /// </summary>
        public enum DefaultProfileName { MarketWatch1, MarketWatchExchange, UserDefine, Indices, MarketMovers, NIFTY50, ZALVITROSensex }

        /// <summary>
        /// CA is 0 and PS is 1 under the same numbering rule.
        /// </summary>
        public enum SpreadType { CA, PS }

        /// <summary>
        /// Static, so one brush serves every row, and assigning it changes what all instances read.
        /// There is no static change event, so only reads made after the assignment see the new
        /// brush.
        /// </summary>
        public static Brush TouchlineUptrend { get; set; }
        public static Brush TouchLineDowntrend { get; set; }
        public static Brush UptrendFlash { get; set; }
        public static Brush DowntrendFlash { get; set; }
        /// <summary>
        /// Like every static brush here, it is null until something assigns it; nothing in this
        /// class gives it a default.
        /// </summary>
        public static Brush TLineRowBgColor { get; set; }
        public static Brush FGColorQtyRateLTP { get; set; }
        public static Brush FGColorOtherColumn { get; set; }
        // The flash cells' text colours and the column headers' colours, which the hosting market
        // watch sets from its colour settings.
        public static Brush UptrendFlashFG { get; set; }
        public static Brush DowntrendFlashFG { get; set; }
        public static Brush NoChangeFlashFG { get; set; }
        public static Brush ColumnHeaderBG { get; set; }
        public static Brush ColumnHeaderFG { get; set; }

        /// <summary>
        /// Null while nothing has subscribed, which is why Set calls it through ?.Invoke. A handler
        /// runs synchronously on whatever thread made the write.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Set stores the value first and notifies second, so a handler that reads the property
        /// back already sees the new value. There is no equality check: writing the same value
        /// again still raises the event, and every bound cell re-reads. CallerMemberName fills name
        /// with the calling member, so a write from inside the LTP0 setter raises "LTP0". A caller
        /// that passed name explicitly would override that. Because field is a ref parameter, only
        /// a real field can be passed, never a property.
        /// </summary>
        private void Set<T>(ref T field, T value, [CallerMemberName] string name = null)
        {
            field = value;
            // The event args carry only the property name, so a listener learns which property
            // changed but not its old value.
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(name));
        }

        /// <summary>
        /// Every property below follows one pattern: a private backing field, and a property whose
        /// setter calls Set with a ref to that field. The raised name comes from the property name,
        /// so renaming a property also renames its event, and any binding path must use the new
        /// name.
        /// </summary>
        private string _AssetL;
        public string AssetL { get { return _AssetL; } set { Set(ref _AssetL, value); } }

        /// <summary>
        /// The trailing 0, 1 or 2 picks the leg, as in the class summary. The three leg properties
        /// are independent fields, so updating one leg never touches another.
        /// </summary>
        private string _AvgTrdPr0;
        public string AvgTrdPr0 { get { return _AvgTrdPr0; } set { Set(ref _AvgTrdPr0, value); } }

        private string _AvgTrdPr1;
        public string AvgTrdPr1 { get { return _AvgTrdPr1; } set { Set(ref _AvgTrdPr1, value); } }

        private string _AvgTrdPr2;
        public string AvgTrdPr2 { get { return _AvgTrdPr2; } set { Set(ref _AvgTrdPr2, value); } }

        private string _BorrowAmntInLacs0;
        public string BorrowAmntInLacs0 { get { return _BorrowAmntInLacs0; } set { Set(ref _BorrowAmntInLacs0, value); } }

        private string _BorrowRate0;
        public string BorrowRate0 { get { return _BorrowRate0; } set { Set(ref _BorrowRate0, value); } }

        private string _BRP;
        public string BRP { get { return _BRP; } set { Set(ref _BRP, value); } }

        private string _Btoken0;
        public string Btoken0 { get { return _Btoken0; } set { Set(ref _Btoken0, value); } }

        /// <summary>
        /// For leg 0 the quantity is a double, while BuyQualtity11 and BuyQualtity12 are long.
        /// Copying leg 1 or 2 into leg 0 converts implicitly. Copying leg 0 the other way needs an
        /// explicit cast, which drops any fraction toward zero: (long)2.5 gives 2.
        /// </summary>
        private double _BuyQualtity10;
        public double BuyQualtity10 { get { return _BuyQualtity10; } set { Set(ref _BuyQualtity10, value); } }

        private long _BuyQualtity11;
        public long BuyQualtity11 { get { return _BuyQualtity11; } set { Set(ref _BuyQualtity11, value); } }

        private long _BuyQualtity12;
        public long BuyQualtity12 { get { return _BuyQualtity12; } set { Set(ref _BuyQualtity12, value); } }

        /// <summary>
        /// The rates are strings, so the text shown is exactly what was assigned; no number
        /// formatting or culture conversion happens in this class.
        /// </summary>
        private string _BuyRate10;
        public string BuyRate10 { get { return _BuyRate10; } set { Set(ref _BuyRate10, value); } }

        private string _BuyRate11;
        public string BuyRate11 { get { return _BuyRate11; } set { Set(ref _BuyRate11, value); } }

        private string _BuyRate12;
        public string BuyRate12 { get { return _BuyRate12; } set { Set(ref _BuyRate12, value); } }

        /// <summary>
        /// The ChangeInd texts are separate from the nullable flags further down, such as
        /// IsChangeUp, so setting one never sets the other.
        /// </summary>
        private string _ChangeInd0;
        public string ChangeInd0 { get { return _ChangeInd0; } set { Set(ref _ChangeInd0, value); } }

        private string _ChangeInd1;
        public string ChangeInd1 { get { return _ChangeInd1; } set { Set(ref _ChangeInd1, value); } }

        private string _ChangeInd2;
        public string ChangeInd2 { get { return _ChangeInd2; } set { Set(ref _ChangeInd2, value); } }

        private string _ChangeL0;
        public string ChangeL0 { get { return _ChangeL0; } set { Set(ref _ChangeL0, value); } }

        private string _ChangeL1;
        public string ChangeL1 { get { return _ChangeL1; } set { Set(ref _ChangeL1, value); } }

        private string _ChangeL2;
        public string ChangeL2 { get { return _ChangeL2; } set { Set(ref _ChangeL2, value); } }

        private string _ChangePercentage0;
        public string ChangePercentage0 { get { return _ChangePercentage0; } set { Set(ref _ChangePercentage0, value); } }

        private string _ChangePercentage1;
        public string ChangePercentage1 { get { return _ChangePercentage1; } set { Set(ref _ChangePercentage1, value); } }

        private string _ChangePercentage2;
        public string ChangePercentage2 { get { return _ChangePercentage2; } set { Set(ref _ChangePercentage2, value); } }

        /// <summary>
        /// CloseRate is a string, while CloseRateL0, L1 and L2 are doubles in separate fields.
        /// Writing CloseRate leaves CloseRateL0 at its old value, which is 0 on a new row, and the
        /// same holds the other way.
        /// </summary>
        private string _CloseRate;
        public string CloseRate { get { return _CloseRate; } set { Set(ref _CloseRate, value); } }

        private double _CloseRateL0;
        public double CloseRateL0 { get { return _CloseRateL0; } set { Set(ref _CloseRateL0, value); } }

        private double _CloseRateL1;
        public double CloseRateL1 { get { return _CloseRateL1; } set { Set(ref _CloseRateL1, value); } }

        private double _CloseRateL2;
        public double CloseRateL2 { get { return _CloseRateL2; } set { Set(ref _CloseRateL2, value); } }

        private string _CorpActionValue;
        public string CorpActionValue { get { return _CorpActionValue; } set { Set(ref _CorpActionValue, value); } }

        private string _Coupon0;
        public string Coupon0 { get { return _Coupon0; } set { Set(ref _Coupon0, value); } }

        private string _Coupon1;
        public string Coupon1 { get { return _Coupon1; } set { Set(ref _Coupon1, value); } }

        private string _Coupon2;
        public string Coupon2 { get { return _Coupon2; } set { Set(ref _Coupon2, value); } }

        private string _CtValue;
        public string CtValue { get { return _CtValue; } set { Set(ref _CtValue, value); } }

        /// <summary>
        /// The leg volumes are doubles and start at 0 on a new instance, unlike the string columns,
        /// which start at null.
        /// </summary>
        private double _CtVolume0;
        public double CtVolume0 { get { return _CtVolume0; } set { Set(ref _CtVolume0, value); } }

        private double _CtVolume1;
        public double CtVolume1 { get { return _CtVolume1; } set { Set(ref _CtVolume1, value); } }

        private double _CtVolume2;
        public double CtVolume2 { get { return _CtVolume2; } set { Set(ref _CtVolume2, value); } }

        private string _DTExpL0;
        public string DTExpL0 { get { return _DTExpL0; } set { Set(ref _DTExpL0, value); } }

        private string _Exchange0;
        public string Exchange0 { get { return _Exchange0; } set { Set(ref _Exchange0, value); } }

        /// <summary>
        /// The underscore is part of the name and therefore of the raised event name, so a binding
        /// path must spell it as Exchange_Source, and likewise Segment_Market.
        /// </summary>
        private string _Exchange_Source;
        public string Exchange_Source { get { return _Exchange_Source; } set { Set(ref _Exchange_Source, value); } }

        private string _ExpDateInt0;
        public string ExpDateInt0 { get { return _ExpDateInt0; } set { Set(ref _ExpDateInt0, value); } }

        private string _ExpDateInt1;
        public string ExpDateInt1 { get { return _ExpDateInt1; } set { Set(ref _ExpDateInt1, value); } }

        private string _ExpDateInt2;
        public string ExpDateInt2 { get { return _ExpDateInt2; } set { Set(ref _ExpDateInt2, value); } }

        private string _ExpiryDateL0;
        public string ExpiryDateL0 { get { return _ExpiryDateL0; } set { Set(ref _ExpiryDateL0, value); } }

        private string _FiftyTwoHigh0;
        public string FiftyTwoHigh0 { get { return _FiftyTwoHigh0; } set { Set(ref _FiftyTwoHigh0, value); } }

        private string _FiftyTwoHighDate;
        public string FiftyTwoHighDate { get { return _FiftyTwoHighDate; } set { Set(ref _FiftyTwoHighDate, value); } }

        private string _FiftyTwoLow0;
        public string FiftyTwoLow0 { get { return _FiftyTwoLow0; } set { Set(ref _FiftyTwoLow0, value); } }

        private string _FiftyTwoLowDate;
        public string FiftyTwoLowDate { get { return _FiftyTwoLowDate; } set { Set(ref _FiftyTwoLowDate, value); } }

        /// <summary>
        /// The Foreground values are strings, not Brush, and they are stored as given. This class
        /// never checks that a text names a colour, so an unknown text is kept without complaint.
        /// </summary>
        private string _ForegroundAvgTrdPr;
        public string ForegroundAvgTrdPr { get { return _ForegroundAvgTrdPr; } set { Set(ref _ForegroundAvgTrdPr, value); } }

        private string _ForegroundBuyRate;
        public string ForegroundBuyRate { get { return _ForegroundBuyRate; } set { Set(ref _ForegroundBuyRate, value); } }

        private string _ForegroundColorBuyQuantity;
        public string ForegroundColorBuyQuantity { get { return _ForegroundColorBuyQuantity; } set { Set(ref _ForegroundColorBuyQuantity, value); } }

        private string _ForegroundLTP;
        public string ForegroundLTP { get { return _ForegroundLTP; } set { Set(ref _ForegroundLTP, value); } }

        private string _ForegroundLTQ;
        public string ForegroundLTQ { get { return _ForegroundLTQ; } set { Set(ref _ForegroundLTQ, value); } }

        private string _ForegroundSellQ;
        public string ForegroundSellQ { get { return _ForegroundSellQ; } set { Set(ref _ForegroundSellQ, value); } }

        private string _ForegroundSellR;
        public string ForegroundSellR { get { return _ForegroundSellR; } set { Set(ref _ForegroundSellR, value); } }

        private string _ForegroundTotBuyQtyL1;
        public string ForegroundTotBuyQtyL1 { get { return _ForegroundTotBuyQtyL1; } set { Set(ref _ForegroundTotBuyQtyL1, value); } }

        private string _ForegroundTotSellQtyL1;
        public string ForegroundTotSellQtyL1 { get { return _ForegroundTotSellQtyL1; } set { Set(ref _ForegroundTotSellQtyL1, value); } }

        /// <summary>
        /// Formula0 to Formula4 pair by digit with IsFormula0 to IsFormula4 further down. The
        /// pairing exists in the names only: setting a formula never sets its flag, and the reverse
        /// is also true.
        /// </summary>
        private string _Formula0;
        public string Formula0 { get { return _Formula0; } set { Set(ref _Formula0, value); } }

        private string _Formula1;
        public string Formula1 { get { return _Formula1; } set { Set(ref _Formula1, value); } }

        private string _Formula2;
        public string Formula2 { get { return _Formula2; } set { Set(ref _Formula2, value); } }

        private string _Formula3;
        public string Formula3 { get { return _Formula3; } set { Set(ref _Formula3, value); } }

        private string _Formula4;
        public string Formula4 { get { return _Formula4; } set { Set(ref _Formula4, value); } }

        /// <summary>
        /// HighRate and the per-leg HighRateL0 to L2 are separate text fields; writing one leaves
        /// the others unchanged.
        /// </summary>
        private string _HighRate;
        public string HighRate { get { return _HighRate; } set { Set(ref _HighRate, value); } }

        private string _HighRateL0;
        public string HighRateL0 { get { return _HighRateL0; } set { Set(ref _HighRateL0, value); } }

        private string _HighRateL1;
        public string HighRateL1 { get { return _HighRateL1; } set { Set(ref _HighRateL1, value); } }

        private string _HighRateL2;
        public string HighRateL2 { get { return _HighRateL2; } set { Set(ref _HighRateL2, value); } }

        private string _IndEqPrice;
        public string IndEqPrice { get { return _IndEqPrice; } set { Set(ref _IndEqPrice, value); } }

        private double _IndEqQty;
        public double IndEqQty { get { return _IndEqQty; } set { Set(ref _IndEqQty, value); } }

        /// <summary>
        /// A write to Index raises "Index" only. Index0 has no field and no event of its own; its
        /// value simply follows Index at each read.
        /// </summary>
        private int _Index;
        public int Index { get { return _Index; } set { Set(ref _Index, value); } }

        // The row of the first leg.
        public int Index0 => Index;

        private string _InsTypL0;
        public string InsTypL0 { get { return _InsTypL0; } set { Set(ref _InsTypL0, value); } }

        /// <summary>
        /// The Is flags are bool?, so each has three states. A new row starts with every one at
        /// null, which is distinct from false, so a test for false does not match a row whose flag
        /// was never set.
        /// </summary>
        private bool? _IsChangeUp;
        public bool? IsChangeUp { get { return _IsChangeUp; } set { Set(ref _IsChangeUp, value); } }

        private bool? _IsChangeValueUp0;
        public bool? IsChangeValueUp0 { get { return _IsChangeValueUp0; } set { Set(ref _IsChangeValueUp0, value); } }

        private bool? _IsChangePercentUp0;
        public bool? IsChangePercentUp0 { get { return _IsChangePercentUp0; } set { Set(ref _IsChangePercentUp0, value); } }

        private bool? _IsFGBuyQTY;
        public bool? IsFGBuyQTY { get { return _IsFGBuyQTY; } set { Set(ref _IsFGBuyQTY, value); } }

        private bool? _IsFormula0;
        public bool? IsFormula0 { get { return _IsFormula0; } set { Set(ref _IsFormula0, value); } }

        private bool? _IsFormula1;
        public bool? IsFormula1 { get { return _IsFormula1; } set { Set(ref _IsFormula1, value); } }

        private bool? _IsFormula2;
        public bool? IsFormula2 { get { return _IsFormula2; } set { Set(ref _IsFormula2, value); } }

        private bool? _IsFormula3;
        public bool? IsFormula3 { get { return _IsFormula3; } set { Set(ref _IsFormula3, value); } }

        private bool? _IsFormula4;
        public bool? IsFormula4 { get { return _IsFormula4; } set { Set(ref _IsFormula4, value); } }

        /// <summary>
        /// Each leg-0 flag is stored apart from the value it sits beside. For example, writing
        /// HighRateL0 leaves IsHighPriceUp0 as it was until something sets the flag itself.
        /// </summary>
        private bool? _IsHighPriceUp0;
        public bool? IsHighPriceUp0 { get { return _IsHighPriceUp0; } set { Set(ref _IsHighPriceUp0, value); } }

        private bool? _IsImpVolUp0;
        public bool? IsImpVolUp0 { get { return _IsImpVolUp0; } set { Set(ref _IsImpVolUp0, value); } }

        /// <summary>
        /// IsIn0 is a string despite its name, so it holds text rather than true, false or null.
        /// </summary>
        private string _IsIn0;
        public string IsIn0 { get { return _IsIn0; } set { Set(ref _IsIn0, value); } }

        private bool? _IsLowPriceUp0;
        public bool? IsLowPriceUp0 { get { return _IsLowPriceUp0; } set { Set(ref _IsLowPriceUp0, value); } }

        private bool? _IsLRUp0;
        public bool? IsLRUp0 { get { return _IsLRUp0; } set { Set(ref _IsLRUp0, value); } }

        private bool? _IsPrevAvgTrdPrL10;
        public bool? IsPrevAvgTrdPrL10 { get { return _IsPrevAvgTrdPrL10; } set { Set(ref _IsPrevAvgTrdPrL10, value); } }

        private bool? _IsPrevBuyRate10;
        public bool? IsPrevBuyRate10 { get { return _IsPrevBuyRate10; } set { Set(ref _IsPrevBuyRate10, value); } }

        /// <summary>
        /// Unlike most flags, these two are plain bool. They start false, can never be null, and so
        /// cannot express the third state that the bool? flags have.
        /// </summary>
        private bool _IsPreviousTotalTradeQty0;
        public bool IsPreviousTotalTradeQty0 { get { return _IsPreviousTotalTradeQty0; } set { Set(ref _IsPreviousTotalTradeQty0, value); } }

        private bool _IsPreviousTotalTradeVal0;
        public bool IsPreviousTotalTradeVal0 { get { return _IsPreviousTotalTradeVal0; } set { Set(ref _IsPreviousTotalTradeVal0, value); } }

        private bool? _IsPrevLTP0;
        public bool? IsPrevLTP0 { get { return _IsPrevLTP0; } set { Set(ref _IsPrevLTP0, value); } }

        private bool? _IsPrevLTQ10;
        public bool? IsPrevLTQ10 { get { return _IsPrevLTQ10; } set { Set(ref _IsPrevLTQ10, value); } }

        private bool? _IsPrevSellQuantity10;
        public bool? IsPrevSellQuantity10 { get { return _IsPrevSellQuantity10; } set { Set(ref _IsPrevSellQuantity10, value); } }

        private bool? _IsPrevSellRate10;
        public bool? IsPrevSellRate10 { get { return _IsPrevSellRate10; } set { Set(ref _IsPrevSellRate10, value); } }

        private bool? _IsPrevSpread0;
        public bool? IsPrevSpread0 { get { return _IsPrevSpread0; } set { Set(ref _IsPrevSpread0, value); } }

        private bool? _IsPrevTotBuyQtyL10;
        public bool? IsPrevTotBuyQtyL10 { get { return _IsPrevTotBuyQtyL10; } set { Set(ref _IsPrevTotBuyQtyL10, value); } }

        private bool? _IsPrevTotSellQtyL10;
        public bool? IsPrevTotSellQtyL10 { get { return _IsPrevTotSellQtyL10; } set { Set(ref _IsPrevTotSellQtyL10, value); } }

        private bool? _IsUptrendDowntrend;
        public bool? IsUptrendDowntrend { get { return _IsUptrendDowntrend; } set { Set(ref _IsUptrendDowntrend, value); } }

        private bool? _IsUptrendFlash0;
        public bool? IsUptrendFlash0 { get { return _IsUptrendFlash0; } set { Set(ref _IsUptrendFlash0, value); } }

        private bool? _IsURUp0;
        public bool? IsURUp0 { get { return _IsURUp0; } set { Set(ref _IsURUp0, value); } }

        /// <summary>
        /// A new instance starts with IsVisible false and keeps it until something sets it.
        /// </summary>
        private bool _IsVisible;
        public bool IsVisible { get { return _IsVisible; } set { Set(ref _IsVisible, value); } }

        /// <summary>
        /// Also written through LstUpdtTimeL0, whose setter calls this setter. Either path raises
        /// "LastTradeTime0" and never "LstUpdtTimeL0"; a listener on the latter name gets no event
        /// of its own.
        /// </summary>
        private string _LastTradeTime0;
        public string LastTradeTime0 { get { return _LastTradeTime0; } set { Set(ref _LastTradeTime0, value); } }
        // The time of the first leg's last update, as the broadcast gives it.
        public string LstUpdtTimeL0 { get { return LastTradeTime0; } set { LastTradeTime0 = value; } }

        private string _LastTradeTime1;
        public string LastTradeTime1 { get { return _LastTradeTime1; } set { Set(ref _LastTradeTime1, value); } }

        private string _LastTradeTime2;
        public string LastTradeTime2 { get { return _LastTradeTime2; } set { Set(ref _LastTradeTime2, value); } }

        private string _LendAmntInLacs0;
        public string LendAmntInLacs0 { get { return _LendAmntInLacs0; } set { Set(ref _LendAmntInLacs0, value); } }

        private string _LendRate0;
        public string LendRate0 { get { return _LendRate0; } set { Set(ref _LendRate0, value); } }

        private string _LifetimeHigh0;
        public string LifetimeHigh0 { get { return _LifetimeHigh0; } set { Set(ref _LifetimeHigh0, value); } }

        private string _LifetimeHigh1;
        public string LifetimeHigh1 { get { return _LifetimeHigh1; } set { Set(ref _LifetimeHigh1, value); } }

        private string _LifetimeHigh2;
        public string LifetimeHigh2 { get { return _LifetimeHigh2; } set { Set(ref _LifetimeHigh2, value); } }

        private string _LifetimeLow0;
        public string LifetimeLow0 { get { return _LifetimeLow0; } set { Set(ref _LifetimeLow0, value); } }

        private string _LifetimeLow1;
        public string LifetimeLow1 { get { return _LifetimeLow1; } set { Set(ref _LifetimeLow1, value); } }

        private string _LifetimeLow2;
        public string LifetimeLow2 { get { return _LifetimeLow2; } set { Set(ref _LifetimeLow2, value); } }

        private string _LongName;
        public string LongName { get { return _LongName; } set { Set(ref _LongName, value); } }

        private string _LowerCtLmt0;
        public string LowerCtLmt0 { get { return _LowerCtLmt0; } set { Set(ref _LowerCtLmt0, value); } }

        private string _LowerCtLmt1;
        public string LowerCtLmt1 { get { return _LowerCtLmt1; } set { Set(ref _LowerCtLmt1, value); } }

        private string _LowerCtLmt2;
        public string LowerCtLmt2 { get { return _LowerCtLmt2; } set { Set(ref _LowerCtLmt2, value); } }

        private string _LowerLPPRange0;
        public string LowerLPPRange0 { get { return _LowerLPPRange0; } set { Set(ref _LowerLPPRange0, value); } }

        private string _LowRate;
        public string LowRate { get { return _LowRate; } set { Set(ref _LowRate, value); } }

        private string _LowRateL0;
        public string LowRateL0 { get { return _LowRateL0; } set { Set(ref _LowRateL0, value); } }

        private string _LowRateL1;
        public string LowRateL1 { get { return _LowRateL1; } set { Set(ref _LowRateL1, value); } }

        private string _LowRateL2;
        public string LowRateL2 { get { return _LowRateL2; } set { Set(ref _LowRateL2, value); } }

        /// <summary>
        /// The leg LTP values are text, so an empty string, null and "0" are three different values
        /// to anything that compares them.
        /// </summary>
        private string _LTP0;
        public string LTP0 { get { return _LTP0; } set { Set(ref _LTP0, value); } }

        private string _LTP1;
        public string LTP1 { get { return _LTP1; } set { Set(ref _LTP1, value); } }

        private string _LTP2;
        public string LTP2 { get { return _LTP2; } set { Set(ref _LTP2, value); } }

        /// <summary>
        /// The LTQ values are strings, while the buy and sell quantities are double or long, so
        /// moving a number between them needs a parse or a ToString.
        /// </summary>
        private string _LTQ10;
        public string LTQ10 { get { return _LTQ10; } set { Set(ref _LTQ10, value); } }

        private string _LTQ11;
        public string LTQ11 { get { return _LTQ11; } set { Set(ref _LTQ11, value); } }

        private string _LTQ12;
        public string LTQ12 { get { return _LTQ12; } set { Set(ref _LTQ12, value); } }

        private string _Market0;
        public string Market0 { get { return _Market0; } set { Set(ref _Market0, value); } }

        private string _MktLotL0;
        public string MktLotL0 { get { return _MktLotL0; } set { Set(ref _MktLotL0, value); } }

        private string _MktLotL1;
        public string MktLotL1 { get { return _MktLotL1; } set { Set(ref _MktLotL1, value); } }

        private string _MktLotL2;
        public string MktLotL2 { get { return _MktLotL2; } set { Set(ref _MktLotL2, value); } }

        private string _MulPlrL0;
        public string MulPlrL0 { get { return _MulPlrL0; } set { Set(ref _MulPlrL0, value); } }

        /// <summary>
        /// The MWRF values are all strings, including the token and YPos ones. Compared as text,
        /// "10" sorts before "9", because '1' comes before '9'.
        /// </summary>
        private string _MWRFExchange0;
        public string MWRFExchange0 { get { return _MWRFExchange0; } set { Set(ref _MWRFExchange0, value); } }

        private string _MWRFExchange1;
        public string MWRFExchange1 { get { return _MWRFExchange1; } set { Set(ref _MWRFExchange1, value); } }

        private string _MWRFExchange2;
        public string MWRFExchange2 { get { return _MWRFExchange2; } set { Set(ref _MWRFExchange2, value); } }

        private string _MWRFID0;
        public string MWRFID0 { get { return _MWRFID0; } set { Set(ref _MWRFID0, value); } }

        private string _MWRFMarket0;
        public string MWRFMarket0 { get { return _MWRFMarket0; } set { Set(ref _MWRFMarket0, value); } }

        private string _MWRFMarket1;
        public string MWRFMarket1 { get { return _MWRFMarket1; } set { Set(ref _MWRFMarket1, value); } }

        private string _MWRFMarket2;
        public string MWRFMarket2 { get { return _MWRFMarket2; } set { Set(ref _MWRFMarket2, value); } }

        private string _MWRFRowState0;
        public string MWRFRowState0 { get { return _MWRFRowState0; } set { Set(ref _MWRFRowState0, value); } }

        private string _MWRFToken0;
        public string MWRFToken0 { get { return _MWRFToken0; } set { Set(ref _MWRFToken0, value); } }

        private string _MWRFToken1;
        public string MWRFToken1 { get { return _MWRFToken1; } set { Set(ref _MWRFToken1, value); } }

        private string _MWRFToken2;
        public string MWRFToken2 { get { return _MWRFToken2; } set { Set(ref _MWRFToken2, value); } }

        private string _MWRFYPos0;
        public string MWRFYPos0 { get { return _MWRFYPos0; } set { Set(ref _MWRFYPos0, value); } }

        /// <summary>
        /// The two names differ in case, Noof against NoOf, and each must be written exactly as
        /// declared, since C# member names are case-sensitive.
        /// </summary>
        private double _NoofBidBuy1;
        public double NoofBidBuy1 { get { return _NoofBidBuy1; } set { Set(ref _NoofBidBuy1, value); } }

        private double _NoOfBidSell1;
        public double NoOfBidSell1 { get { return _NoOfBidSell1; } set { Set(ref _NoOfBidSell1, value); } }

        private string _NoOfDays0;
        public string NoOfDays0 { get { return _NoOfDays0; } set { Set(ref _NoOfDays0, value); } }

        private string _NoOfDays1;
        public string NoOfDays1 { get { return _NoOfDays1; } set { Set(ref _NoOfDays1, value); } }

        private string _NoOfDays2;
        public string NoOfDays2 { get { return _NoOfDays2; } set { Set(ref _NoOfDays2, value); } }

        /// <summary>
        /// The leg trade counts are long and start at 0 on a new row.
        /// </summary>
        private long _NoOfTrds0;
        public long NoOfTrds0 { get { return _NoOfTrds0; } set { Set(ref _NoOfTrds0, value); } }

        private long _NoOfTrds1;
        public long NoOfTrds1 { get { return _NoOfTrds1; } set { Set(ref _NoOfTrds1, value); } }

        private long _NoOfTrds2;
        public long NoOfTrds2 { get { return _NoOfTrds2; } set { Set(ref _NoOfTrds2, value); } }

        private string _Ntoken0;
        public string Ntoken0 { get { return _Ntoken0; } set { Set(ref _Ntoken0, value); } }

        /// <summary>
        /// OI and OIChange are longs with no leg suffix, kept apart from the per-leg OIValue0 to
        /// OIValue2 texts. Writing one leaves the others unchanged.
        /// </summary>
        private long _OI;
        public long OI { get { return _OI; } set { Set(ref _OI, value); } }

        private long _OIChange;
        public long OIChange { get { return _OIChange; } set { Set(ref _OIChange, value); } }

        private string _OIValue0;
        public string OIValue0 { get { return _OIValue0; } set { Set(ref _OIValue0, value); } }

        private string _OIValue1;
        public string OIValue1 { get { return _OIValue1; } set { Set(ref _OIValue1, value); } }

        private string _OIValue2;
        public string OIValue2 { get { return _OIValue2; } set { Set(ref _OIValue2, value); } }

        /// <summary>
        /// OpenRate0 and OpenRateL0 are two separate text fields for leg 0, so updating one leaves
        /// the other at its old value.
        /// </summary>
        private string _OpenRate0;
        public string OpenRate0 { get { return _OpenRate0; } set { Set(ref _OpenRate0, value); } }

        private string _OpenRateL0;
        public string OpenRateL0 { get { return _OpenRateL0; } set { Set(ref _OpenRateL0, value); } }

        private string _OpenRateL1;
        public string OpenRateL1 { get { return _OpenRateL1; } set { Set(ref _OpenRateL1, value); } }

        private string _OpenRateL2;
        public string OpenRateL2 { get { return _OpenRateL2; } set { Set(ref _OpenRateL2, value); } }

        private string _OTypeL0;
        public string OTypeL0 { get { return _OTypeL0; } set { Set(ref _OTypeL0, value); } }

        private string _PFactorL0;
        public string PFactorL0 { get { return _PFactorL0; } set { Set(ref _PFactorL0, value); } }

        private string _PremDisc;
        public string PremDisc { get { return _PremDisc; } set { Set(ref _PremDisc, value); } }

        /// <summary>
        /// The Prev values are strings that this class stores but never compares. The IsPrev flags
        /// above are set on their own, so writing PrevLTP1 does not change IsPrevLTP0.
        /// </summary>
        private string _PrevBuyQualtity1;
        public string PrevBuyQualtity1 { get { return _PrevBuyQualtity1; } set { Set(ref _PrevBuyQualtity1, value); } }

        private string _PrevBuyRate1;
        public string PrevBuyRate1 { get { return _PrevBuyRate1; } set { Set(ref _PrevBuyRate1, value); } }

        private string _PrevLTP1;
        public string PrevLTP1 { get { return _PrevLTP1; } set { Set(ref _PrevLTP1, value); } }

        private string _PrevSellQuantity1;
        public string PrevSellQuantity1 { get { return _PrevSellQuantity1; } set { Set(ref _PrevSellQuantity1, value); } }

        private string _PrevSellRate1;
        public string PrevSellRate1 { get { return _PrevSellRate1; } set { Set(ref _PrevSellRate1, value); } }

        private string _RepoTenor0;
        public string RepoTenor0 { get { return _RepoTenor0; } set { Set(ref _RepoTenor0, value); } }

        private string _RepoType0;
        public string RepoType0 { get { return _RepoType0; } set { Set(ref _RepoType0, value); } }

        /// <summary>
        /// ScripCode and Scriptcode0 are two independent int fields. Writing one leaves the other
        /// at its old value, which is 0 on a new row.
        /// </summary>
        private int _ScripCode;
        public int ScripCode { get { return _ScripCode; } set { Set(ref _ScripCode, value); } }

        /// <summary>
        /// ScripcodeExcMktString and ScriptId0 are text fields kept apart from the int codes;
        /// nothing here derives one from another.
        /// </summary>
        private string _ScripcodeExcMktString;
        public string ScripcodeExcMktString { get { return _ScripcodeExcMktString; } set { Set(ref _ScripcodeExcMktString, value); } }

        private int _Scriptcode0;
        public int Scriptcode0 { get { return _Scriptcode0; } set { Set(ref _Scriptcode0, value); } }

        private string _ScriptId0;
        public string ScriptId0 { get { return _ScriptId0; } set { Set(ref _ScriptId0, value); } }

        private string _SecurityType0;
        public string SecurityType0 { get { return _SecurityType0; } set { Set(ref _SecurityType0, value); } }

        private string _Segment_Market;
        public string Segment_Market { get { return _Segment_Market; } set { Set(ref _Segment_Market, value); } }

        /// <summary>
        /// As on the buy side, leg 0 is a double while SellQuantity11 and SellQuantity12 are long.
        /// A cast from leg 0 drops any fraction: (long)7.9 gives 7.
        /// </summary>
        private double _SellQuantity10;
        public double SellQuantity10 { get { return _SellQuantity10; } set { Set(ref _SellQuantity10, value); } }

        private long _SellQuantity11;
        public long SellQuantity11 { get { return _SellQuantity11; } set { Set(ref _SellQuantity11, value); } }

        private long _SellQuantity12;
        public long SellQuantity12 { get { return _SellQuantity12; } set { Set(ref _SellQuantity12, value); } }

        private string _SellRate10;
        public string SellRate10 { get { return _SellRate10; } set { Set(ref _SellRate10, value); } }

        private string _SellRate11;
        public string SellRate11 { get { return _SellRate11; } set { Set(ref _SellRate11, value); } }

        private string _SellRate12;
        public string SellRate12 { get { return _SellRate12; } set { Set(ref _SellRate12, value); } }

        private string _Ser0;
        public string Ser0 { get { return _Ser0; } set { Set(ref _Ser0, value); } }

        private string _SettlementType0;
        public string SettlementType0 { get { return _SettlementType0; } set { Set(ref _SettlementType0, value); } }

        /// <summary>
        /// ShowSymbolColored starts at null, which is neither true nor false, until something
        /// assigns it.
        /// </summary>
        private bool? _ShowSymbolColored;
        public bool? ShowSymbolColored { get { return _ShowSymbolColored; } set { Set(ref _ShowSymbolColored, value); } }

        private string _SLBYIELD0;
        public string SLBYIELD0 { get { return _SLBYIELD0; } set { Set(ref _SLBYIELD0, value); } }

        private string _Spread0;
        public string Spread0 { get { return _Spread0; } set { Set(ref _Spread0, value); } }

        private string _StrikePriceL0;
        public string StrikePriceL0 { get { return _StrikePriceL0; } set { Set(ref _StrikePriceL0, value); } }

        private string _StrikePriceL1;
        public string StrikePriceL1 { get { return _StrikePriceL1; } set { Set(ref _StrikePriceL1, value); } }

        private string _StrikePriceL2;
        public string StrikePriceL2 { get { return _StrikePriceL2; } set { Set(ref _StrikePriceL2, value); } }

        private string _TenderPeriod0;
        public string TenderPeriod0 { get { return _TenderPeriod0; } set { Set(ref _TenderPeriod0, value); } }

        /// <summary>
        /// Token and Token0 are separate strings; writing one never updates the other.
        /// </summary>
        private string _Token;
        public string Token { get { return _Token; } set { Set(ref _Token, value); } }

        private string _Token0;
        public string Token0 { get { return _Token0; } set { Set(ref _Token0, value); } }

        /// <summary>
        /// The total buy and sell quantities are doubles for all three legs, unlike the mixed
        /// double and long types of the per-leg quantities above.
        /// </summary>
        private double _TotBuyQtyL0;
        public double TotBuyQtyL0 { get { return _TotBuyQtyL0; } set { Set(ref _TotBuyQtyL0, value); } }

        private double _TotBuyQtyL1;
        public double TotBuyQtyL1 { get { return _TotBuyQtyL1; } set { Set(ref _TotBuyQtyL1, value); } }

        private double _TotBuyQtyL2;
        public double TotBuyQtyL2 { get { return _TotBuyQtyL2; } set { Set(ref _TotBuyQtyL2, value); } }

        private double _TotSellQtyL0;
        public double TotSellQtyL0 { get { return _TotSellQtyL0; } set { Set(ref _TotSellQtyL0, value); } }

        private double _TotSellQtyL1;
        public double TotSellQtyL1 { get { return _TotSellQtyL1; } set { Set(ref _TotSellQtyL1, value); } }

        private double _TotSellQtyL2;
        public double TotSellQtyL2 { get { return _TotSellQtyL2; } set { Set(ref _TotSellQtyL2, value); } }

        private string _TotTradedValL0;
        public string TotTradedValL0 { get { return _TotTradedValL0; } set { Set(ref _TotTradedValL0, value); } }

        private string _TotTradedValL1;
        public string TotTradedValL1 { get { return _TotTradedValL1; } set { Set(ref _TotTradedValL1, value); } }

        private string _TotTradedValL2;
        public string TotTradedValL2 { get { return _TotTradedValL2; } set { Set(ref _TotTradedValL2, value); } }

        /// <summary>
        /// TTQL0 is text, while the nearby totals are doubles.
        /// </summary>
        private string _TTQL0;
        public string TTQL0 { get { return _TTQL0; } set { Set(ref _TTQL0, value); } }

        private string _TUnitL0;
        public string TUnitL0 { get { return _TUnitL0; } set { Set(ref _TUnitL0, value); } }

        private string _UAssetL0;
        public string UAssetL0 { get { return _UAssetL0; } set { Set(ref _UAssetL0, value); } }

        private string _ULTPL0;
        public string ULTPL0 { get { return _ULTPL0; } set { Set(ref _ULTPL0, value); } }

        private string _UpperCtLmt0;
        public string UpperCtLmt0 { get { return _UpperCtLmt0; } set { Set(ref _UpperCtLmt0, value); } }

        private string _UpperCtLmt1;
        public string UpperCtLmt1 { get { return _UpperCtLmt1; } set { Set(ref _UpperCtLmt1, value); } }

        private string _UpperCtLmt2;
        public string UpperCtLmt2 { get { return _UpperCtLmt2; } set { Set(ref _UpperCtLmt2, value); } }

        private string _UpperLPPRange0;
        public string UpperLPPRange0 { get { return _UpperLPPRange0; } set { Set(ref _UpperLPPRange0, value); } }

        private string _UseGroup0;
        public string UseGroup0 { get { return _UseGroup0; } set { Set(ref _UseGroup0, value); } }

        private string _UseSymbol0;
        public string UseSymbol0 { get { return _UseSymbol0; } set { Set(ref _UseSymbol0, value); } }

        private string _VolAsk0;
        public string VolAsk0 { get { return _VolAsk0; } set { Set(ref _VolAsk0, value); } }

        private string _WtAvgRateL;
        public string WtAvgRateL { get { return _WtAvgRateL; } set { Set(ref _WtAvgRateL, value); } }

        /// <summary>
        /// Yield is a double that starts at 0, so an unset yield cannot be told apart from a yield
        /// that was written as 0.
        /// </summary>
        private double _Yield;
        public double Yield { get { return _Yield; } set { Set(ref _Yield, value); } }

        /// <summary>
        /// To add a column, add another field and property pair in this pattern. A property with a
        /// plain auto setter would skip Set and raise no event, so its cell would not refresh.
        /// </summary>
        private string _ZALVITROGrpL0;
        public string ZALVITROGrpL0 { get { return _ZALVITROGrpL0; } set { Set(ref _ZALVITROGrpL0, value); } }
    }
}
