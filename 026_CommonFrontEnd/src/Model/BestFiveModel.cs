/*
 * Holds one instrument's quote and book values as a bindable WPF model. Each instance property
 * setter stores its value in a private backing field and then raises PropertyChanged with that
 * property's name, so any bound view refreshes that one cell. Two Brush properties are static and
 * shared by every instance. They raise the separate static StaticPropertyChanged event, so
 * changing one brush updates every row at once. Most prices and statistics are stored as strings
 * and shown as given, with no parsing, formatting or range checks here. Integer and long fields
 * hold counts and quantities.
 */
using System.ComponentModel;
using System.Windows.Media;
using Utilities;

#region CLass: BestFiveModel

namespace CommonFrontEnd.Model
{
    /// <summary>
    /// CLass: BestFiveModel
    /// </summary>
    public class BestFiveModel : INotifyPropertyChanged
    {

        #region Public property

        /// <summary>
        /// Instance property backed by m_NoofBidBuy; it follows the same store-then-notify pattern
        /// as every other instance property in the class.
        /// </summary>
        public int NoofBidBuy
        {
            get { return m_NoofBidBuy; }
            // The setter never compares the new value with the old one, so assigning the same
            // number still raises PropertyChanged and makes bound views refresh.
            set
            {
                // The field is written before the notification so that a handler reading
                // NoofBidBuy inside the event sees the new value rather than the old one.
                m_NoofBidBuy = value;
                NotifyPropertyChanged(nameof(NoofBidBuy));
            }
        }
        /// <summary>
        /// Static, so one brush is shared by every BestFiveModel instance; its first value comes
        /// from the static initializer of m_FGColorQtyRateLTP.
        /// </summary>
        public static Brush FGColorQtyRateLTP
        {
            get { return m_FGColorQtyRateLTP; }
            // Assigning here replaces the brush for all instances at once and raises
            // StaticPropertyChanged. A WPF binding to a static property listens for that event,
            // since an instance PropertyChanged could not reach static bindings.
            set 
            {
                m_FGColorQtyRateLTP = value;
                OnStaticPropertyChanged(nameof(FGColorQtyRateLTP));
            }
        }
        /// <summary>
        /// Shared row background brush; like FGColorQtyRateLTP, it starts from the same profiling
        /// source when the type is first used.
        /// </summary>
        public static Brush TLineRowBgColor
        {
            get { return m_TLineRowBgColor; }
            // Setting it notifies through the static event with a null sender, so every bound row
            // picks up the new background together.
            set 
            { 
                m_TLineRowBgColor = value;
                OnStaticPropertyChanged(nameof(TLineRowBgColor));
            }
        }
        /// <summary>
        /// Buy Rate
        /// </summary>
        public double BRP
        {
            // BRP is kept as a double, unlike BuyRate and the other rate properties, which are
            // strings; code that reads it gets a number, not display text.
            get { return m_BRP; }
            set
            {
                m_BRP = value;
                NotifyPropertyChanged(nameof(BRP));
            }
        }
        /// <summary>
        /// Buy Qualtity
        /// </summary>
        public int BuyQualtity
        {
            // Plain int quantity with no range check; zero and negative values are stored and
            // shown as given.
            get { return m_BuyQualtity; }
            set
            {
                m_BuyQualtity = value;
                NotifyPropertyChanged(nameof(BuyQualtity));
            }
        }
        /// <summary>
        /// BuyRate
        /// </summary>
        public string BuyRate
        {
            // Rate text is stored exactly as assigned, with no parsing or formatting here, so a
            // caller that wants a set number of decimals must format the value before setting it.
            get { return m_BuyRate; }
            set
            {
                m_BuyRate = value;
                NotifyPropertyChanged(nameof(BuyRate));
            }
        }
        /// <summary>
        /// OfferRate
        /// </summary>
        public string OfferRate
        {
            // Offer-side counterpart of BuyRate, stored as text in the same way.
            get { return m_OfferRate; }
            set
            {
                m_OfferRate = value;
                NotifyPropertyChanged(nameof(OfferRate));
            }
        }
        /// <summary>
        /// OfferQty
        /// </summary>
        public int OfferQty
        {
            get { return m_OfferQty; }
            set
            {
                m_OfferQty = value;
                NotifyPropertyChanged(nameof(OfferQty));
            }
        }
        /// <summary>
        /// NoOfSellOrder
        /// </summary>
        public int NoOfSellOrder
        {
            get { return m_NoOfSellOrder; }
            set
            {
                m_NoOfSellOrder = value;
                NotifyPropertyChanged(nameof(NoOfSellOrder));
            }
        }
        /// <summary>
        /// LTP
        /// </summary>
        public string LastTradePrice
        {
            // Holds whatever string the caller supplies, while LastTradeQuantity beside it is a
            // long.
            get { return m_LastTradePrice; }
            set
            {
                m_LastTradePrice = value;
                NotifyPropertyChanged(nameof(LastTradePrice));
            }
        }
        /// <summary>
        /// LTQ
        /// </summary>
        public long LastTradeQuantity
        {
            // A long rather than an int, so quantities above int.MaxValue fit without overflow.
            get { return m_LastTradeQuantity; }
            set
            {
                m_LastTradeQuantity = value;
                NotifyPropertyChanged(nameof(LastTradeQuantity));
            }
        }
        /// <summary>
        /// LTT
        /// </summary>
        public string LastTradeTime
        {
            // Time is kept as a string, so no time zone or format conversion happens in this
            // model.
            get { return m_LastTradeTime; }
            set
            {
                m_LastTradeTime = value;
                NotifyPropertyChanged(nameof(LastTradeTime));
            }
        }

        /// <summary>
        /// ChangePercentage
        /// </summary>
        public string ChangePercentage
        {
            // The backing field starts as "", so a binding gets an empty string rather than null
            // before the first update.
            get { return m_ChangePercentage; }
            set
            {
                m_ChangePercentage = value;
                NotifyPropertyChanged(nameof(ChangePercentage));
            }
        }

        /// <summary>
        /// PremDisc
        /// </summary>
        public string PremDisc
        {
            // Starts as "" like ChangePercentage, so an unset value shows as blank text.
            get { return m_PremDisc; }
            set
            {
                m_PremDisc = value;
                NotifyPropertyChanged(nameof(PremDisc));
            }
        }
        /// <summary>
        /// ATP
        /// </summary>
        public string WtAvgPrice
        {
            // Unlike ChangePercentage, m_WtAvgPrice has no initializer, so this getter returns
            // null until the first assignment.
            get { return m_WtAvgPrice; }
            set
            {
                m_WtAvgPrice = value;
                NotifyPropertyChanged(nameof(WtAvgPrice));
            }
        }
        /// <summary>
        /// TotolTradedQty or TdQuantity
        /// </summary>
        public string TradeVolume
        {
            // Volume is text here even though quantities elsewhere in the class are numeric, so it
            // can carry whatever formatting the producer applied.
            get { return m_TradeVolume; }
            set
            {
                m_TradeVolume = value;
                NotifyPropertyChanged(nameof(TradeVolume));
            }
        }

        /// <summary>
        /// TotolTradedValue or TradeValue
        /// </summary>
        public string TradeValue
        {
            get { return m_TradeValue; }
            set
            {
                m_TradeValue = value;
                NotifyPropertyChanged(nameof(TradeValue));
            }
        }

        /// <summary>
        /// OpenRate
        /// </summary>
        public string OpenRate
        {
            // Open, high, low, close and previous close all start as null and are set one at a
            // time. Each set raises its own notification, so updating five rates raises five
            // events.
            get { return m_OpenRate; }
            set
            {
                m_OpenRate = value;
                NotifyPropertyChanged(nameof(OpenRate));
            }
        }
        /// <summary>
        /// HighRate
        /// </summary>
        public string HighRate
        {
            get { return m_HighRate; }
            set
            {
                m_HighRate = value;
                NotifyPropertyChanged(nameof(HighRate));
            }
        }
        /// <summary>
        /// LowRate
        /// </summary>
        public string LowRate
        {
            get { return m_LowRate; }
            set
            {
                m_LowRate = value;
                NotifyPropertyChanged(nameof(LowRate));
            }
        }
        /// <summary>
        /// CloseRate
        /// </summary>
        public string CloseRate
        {
            get { return m_CloseRate; }
            set
            {
                m_CloseRate = value;
                NotifyPropertyChanged(nameof(CloseRate));
            }
        }

        /// <summary>
        /// PreviousCloseRate
        /// </summary>
        public string PreviousCloseRate
        {
            get { return m_PreviousCloseRate; }
            set
            {
                m_PreviousCloseRate = value;
                NotifyPropertyChanged(nameof(PreviousCloseRate));
            }
        }

        /// <summary>
        /// Lowerct- LowerCircuitLimitTag
        /// </summary>
        public string LowerCtLmt
        {
            // Circuit-limit values are stored as text; any comparison against LastTradePrice must
            // be done by the caller after parsing.
            get { return m_LowerCtLmt; }
            set
            {
                m_LowerCtLmt = value;
                NotifyPropertyChanged(nameof(LowerCtLmt));
            }
        }

        /// <summary>
        /// Upperct- UpperCircuitLimitTag
        /// </summary>
        public string UpperCtLmt
        {
            get { return m_UpperCtLmt; }
            set
            {
                m_UpperCtLmt = value;
                NotifyPropertyChanged(nameof(UpperCtLmt));
            }
        }
        /// <summary>
        /// LowerctColour
        /// </summary>
        public string LowerctColour
        {
            // Starts as Themes.ColorResourceKey rather than null, so a binding that uses this
            // string has a key from the first render.
            get { return m_LowerctColour; }
            set
            {
                m_LowerctColour = value;
                NotifyPropertyChanged(nameof(LowerctColour));
            }
        }
        /// <summary>
        /// UpperCtColour
        /// </summary>
        public string UpperCtColour
        {
            // Same default as LowerctColour; the two limit colour strings are independent and can
            // be set separately.
            get { return m_UpperCtColour; }
            set
            {
                m_UpperCtColour = value;
                NotifyPropertyChanged(nameof(UpperCtColour));
            }
        }

        /// <summary>
        /// NoOfTrds
        /// </summary>
        public int NoOfTrds
        {
            // Plain int count with no initializer, so it reads 0 until it is assigned.
            get { return m_NoOfTrds; }
            set
            {
                m_NoOfTrds = value;
                NotifyPropertyChanged(nameof(NoOfTrds));
            }
        }

        /// <summary>
        /// IndEqPrice
        /// </summary>
        public string IndEqPrice
        {
            // Starts as ""; IndEqQty beside it starts as 0, so an unset pair shows blank text and
            // zero.
            get { return m_IndEqPrice; }
            set
            {
                m_IndEqPrice = value;
                NotifyPropertyChanged(nameof(IndEqPrice));
            }
        }
        /// <summary>
        /// IndEqQty
        /// </summary>
        public int IndEqQty
        {
            get { return m_IndEqQty; }
            set
            {
                m_IndEqQty = value;
                NotifyPropertyChanged(nameof(IndEqQty));
            }
        }
        /// <summary>
        /// Yield
        /// </summary>
        public int Yield
        {
            // Yield is an int, so any fractional part is lost before the value reaches this
            // property.
            get { return m_Yield; }
            set
            {
                m_Yield = value;
                NotifyPropertyChanged(nameof(Yield));
            }
        }

        /// <summary>
        /// OI
        /// </summary>
        public long OI
        {
            // Starts at 0 and is held as a long, like LastTradeQuantity.
            get { return m_OI; }
            set
            {
                m_OI = value;
                NotifyPropertyChanged(nameof(OI));
            }
        }

        /// <summary>
        /// FiftyTwoHigh
        /// </summary>
        public string FiftyTwoHigh
        {
            // The high and low values start as "", while their date strings start as null, so an
            // unset pair shows blank values with null dates.
            get { return m_FiftyTwoHigh; }
            set
            {
                m_FiftyTwoHigh = value;
                NotifyPropertyChanged(nameof(FiftyTwoHigh));
            }
        }
        /// <summary>
        /// FiftyTwoLow
        /// </summary>
        public string FiftyTwoLow
        {
            get { return m_FiftyTwoLow; }
            set
            {
                m_FiftyTwoLow = value;
                NotifyPropertyChanged(nameof(FiftyTwoLow));
            }
        }

        /// <summary>
        /// FiftyTwoHighDate
        /// </summary>
        public string FiftyTwoHighDate
        {
            // The date is kept as a string exactly as supplied; nothing here validates or
            // reformats it.
            get { return m_FiftyTwoHighDate; }
            set
            {
                m_FiftyTwoHighDate = value;
                NotifyPropertyChanged(nameof(FiftyTwoHighDate));
            }
        }
        /// <summary>
        /// FiftyTwoLowDate
        /// </summary>
        public string FiftyTwoLowDate
        {
            get { return m_FiftyTwoLowDate; }
            set
            {
                m_FiftyTwoLowDate = value;
                NotifyPropertyChanged(nameof(FiftyTwoLowDate));
            }
        }

        /// <summary>
        /// TotalBuyQty
        /// </summary>
        public int TotalBuyQty
        {
            // Total buy and sell quantities are ints, so each is limited to int.MaxValue.
            get { return m_TotalBuyQty; }
            set
            {
                m_TotalBuyQty = value;
                NotifyPropertyChanged(nameof(TotalBuyQty));
            }
        }
        /// <summary>
        /// TotalSellQty
        /// </summary>
        public int TotalSellQty
        {
            get { return m_TotalSellQty; }
            set
            {
                m_TotalSellQty = value;
                NotifyPropertyChanged(nameof(TotalSellQty));
            }
        }

        /// <summary>
        /// BRP-FontColor
        /// </summary>
        public string BRPs
        {
            // String companion to BRP; because it has its own backing field and notification,
            // changing it does not change BRP or raise BRP's notification.
            get { return m_BRPs; }
            set
            {
                m_BRPs = value;
                NotifyPropertyChanged(nameof(BRPs));
            }
        }

        /// <summary>
        /// BuyRates-FontColoe
        /// </summary>
        public string BuyRates
        {
            // Separate string from BuyRate; each has its own backing field, so setting one leaves
            // the other unchanged.
            get { return m_BuyRates; }
            set
            {
                m_BuyRates = value;
                NotifyPropertyChanged(nameof(BuyRates));
            }
        }
        /// <summary>
        /// OfferRates-FontColor
        /// </summary>
        public string OfferRates
        {
            get { return m_OfferRates; }
            set
            {
                m_OfferRates = value;
                NotifyPropertyChanged(nameof(OfferRates));
            }
        }

        /// <summary>
        /// LastTradePrices-FontColor
        /// </summary>
        public string LastTradePrices
        {
            // String counterpart of LastTradePrice with its own field and notification.
            get { return m_LastTradePrices; }
            set
            {
                m_LastTradePrices = value;
                NotifyPropertyChanged(nameof(LastTradePrices));
            }
        }
        /// <summary>
        /// WtAvgPrices Font Clr
        /// </summary>
        public string WtAvgPrices
        {
            get { return m_WtAvgPrices; }
            set
            {
                m_WtAvgPrices = value;
                NotifyPropertyChanged(nameof(WtAvgPrices));
            }
        }

        /// <summary>
        /// OpenRates Font Clr
        /// </summary>
        public string OpenRates
        {
            // The open, high, low, close and previous-close string companions all start as null
            // and follow the same store-then-notify pattern.
            get { return m_OpenRates; }
            set
            {
                m_OpenRates = value;
                NotifyPropertyChanged(nameof(OpenRates));
            }
        }
        /// <summary>
        /// HighRates Font CLr
        /// </summary>
        public string HighRates
        {
            get { return m_HighRates; }
            set
            {
                m_HighRates = value;
                NotifyPropertyChanged(nameof(HighRates));
            }
        }
        /// <summary>
        /// LowRates Font Clr
        /// </summary>
        public string LowRates
        {
            get { return m_LowRates; }
            set
            {
                m_LowRates = value;
                NotifyPropertyChanged(nameof(LowRates));
            }
        }

        /// <summary>
        /// CloseRates Fnt Clr
        /// </summary>
        public string CloseRates
        {
            get { return m_CloseRates; }
            set
            {
                m_CloseRates = value;
                NotifyPropertyChanged(nameof(CloseRates));
            }
        }

        /// <summary>
        /// PreviousCloseRates font Clr
        /// </summary>
        public string PreviousCloseRates
        {
            get { return m_PreviousCloseRates; }
            set
            {
                m_PreviousCloseRates = value;
                NotifyPropertyChanged(nameof(PreviousCloseRates));
            }
        }

        /// <summary>
        /// LowerCtLmts Font Clr
        /// </summary>
        public string LowerCtLmts
        {
            // Limit string companions kept apart from LowerctColour and UpperCtColour, which have
            // theme defaults; these start as null.
            get { return m_LowerCtLmts; }
            set
            {
                m_LowerCtLmts = value;
                NotifyPropertyChanged(nameof(LowerCtLmts));
            }
        }
        /// <summary>
        ///  UpperCtLmts fontClr
        /// </summary>
        public string UpperCtLmts
        {
            get { return m_UpperCtLmts; }
            set
            {
                m_UpperCtLmts = value;
                NotifyPropertyChanged(nameof(UpperCtLmts));
            }
        }
        /// <summary>
        /// IndEqPrice Font Clr
        /// </summary>
        public string IndEqPrices
        {
            // Companion to IndEqPrice; unlike IndEqPrice, its backing field has no "" default.
            get { return m_IndEqPrices; }
            set
            {
                m_IndEqPrices = value;
                NotifyPropertyChanged(nameof(IndEqPrices));
            }
        }

        /// <summary>
        /// FiftyTwoHighs font Clr
        /// </summary>
        public string FiftyTwoHighs
        {
            get { return m_FiftyTwoHighs; }
            set
            {
                m_FiftyTwoHighs = value;
                NotifyPropertyChanged(nameof(FiftyTwoHighs));
            }
        }
        /// <summary>
        /// FiftyTwoLows Font Clr
        /// </summary>
        public string FiftyTwoLows
        {
            // Last instance property; like the rest, it raises PropertyChanged on every
            // assignment.
            get { return m_FiftyTwoLows; }
            set
            {
                m_FiftyTwoLows = value;
                NotifyPropertyChanged(nameof(FiftyTwoLows));
            }
        }
        #endregion

        #region Public value
        /// <summary>
        /// Instance change event raised by every non-static setter; views subscribe to it through
        /// data binding.
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;
        /// <summary>
        /// Public, so outside code can also raise a notification. With the default "" argument, WPF
        /// treats the event as a change to every property and refreshes all bindings on this
        /// object.
        /// </summary>
        public void NotifyPropertyChanged(string propertyName = "")
        {
            // With no subscriber the event is null, and invoking it would throw
            // NullReferenceException; the check turns notification into a no-op when nothing is
            // bound.
            if (this.PropertyChanged != null)
            {
                PropertyChangedEventArgs e = new PropertyChangedEventArgs(propertyName);
                PropertyChanged(this, e);
            }
        }

        /// <summary>
        /// Starts with an empty delegate, so the event always has at least one handler and
        /// OnStaticPropertyChanged can raise it without a null check.
        /// </summary>
        public static event System.EventHandler<System.ComponentModel.PropertyChangedEventArgs> StaticPropertyChanged = delegate { };
        private static void OnStaticPropertyChanged(string propertyName)
        {
            // The sender is null because no instance owns static properties; handlers must
            // identify the changed property from the event args alone.
            StaticPropertyChanged(null, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
        }

        #endregion

        private int m_NoofBidBuy;
        private double m_BRP;
        private int m_BuyQualtity;
        private string m_BuyRate;
        private string m_OfferRate;
        private int m_OfferQty;
        private int m_NoOfSellOrder;
        private string m_LastTradePrice;
        private long m_LastTradeQuantity;
        private string m_LastTradeTime;
        /// <summary>
        /// Fields with a "" or 0 initializer return that value before their first assignment;
        /// string fields without one return null.
        /// </summary>
        private string m_ChangePercentage = "";
        private string m_PremDisc = "";
        private string m_WtAvgPrice;
        private string m_TradeVolume;
        private string m_TradeValue;
        private string m_OpenRate;
        private string m_HighRate;
        private string m_LowRate;
        private string m_CloseRate;
        private string m_PreviousCloseRate;
        private string m_LowerCtLmt;
        private string m_UpperCtLmt;
        /// <summary>
        /// Both limit colour fields default to the same Themes.ColorResourceKey value.
        /// </summary>
        private string m_LowerctColour = Themes.ColorResourceKey;
        private string m_UpperCtColour = Themes.ColorResourceKey;      
        private int m_NoOfTrds;
        private string m_IndEqPrice = "";
        private int m_IndEqQty = 0;
        private int m_Yield = 0;
        private long m_OI = 0;
        private string m_FiftyTwoHigh = "";
        private string m_FiftyTwoLow = "";
        private string m_FiftyTwoHighDate;
        private string m_FiftyTwoLowDate;
        private int m_TotalBuyQty;
        private int m_TotalSellQty;
        private string m_BRPs;
        private string m_BuyRates;
        private string m_OfferRates;
        private string m_LastTradePrices;
        private string m_WtAvgPrices;
        private string m_OpenRates;
        private string m_HighRates;
        private string m_LowRates;
        private string m_CloseRates;
        private string m_PreviousCloseRates;
        private string m_LowerCtLmts;
        private string m_UpperCtLmts;
        private string m_IndEqPrices;
        private string m_FiftyTwoHighs;
        private string m_FiftyTwoLows;

        /// <summary>
        /// These static fields are read from TouchlineColorVariable.GetInstance when the type is
        /// initialized, so later changes in that source do not reach this model unless the static
        /// setters are called.
        /// </summary>
        private static Brush m_FGColorQtyRateLTP = CommonFrontEnd.ViewModel.Profiling.TouchlineColorVariable.GetInstance.FGColorQtyRateLTP;
        private static Brush m_TLineRowBgColor = CommonFrontEnd.ViewModel.Profiling.TouchlineColorVariable.GetInstance.TouchLineBackGround;

    }
}

#endregion
