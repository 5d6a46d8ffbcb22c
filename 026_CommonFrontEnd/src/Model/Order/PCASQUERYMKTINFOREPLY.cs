/*
 * Data holders for a group of query messages and one bindable row. PCASQUERYMKTINFOREPLY carries
 * the figures for one ScripCode_l as separate fields, plus a list of cPCASBESTRATESOLD entries
 * that each put buy-side and sell-side values side by side. QUERYPCASMKTINFOREQ,
 * QEAuctionMarketInfoRequest and EOddLotQueryRequestMemQuery hold request fields.
 * EOddLotQueryReplyMemQuery holds a tagged reply. OddLotModel is a small BaseViewModel row. Every
 * member is a private field behind a get/set pair with no checks, so whatever fills these objects
 * is responsible for every value and for keeping related fields consistent.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Controller;
using System.Collections.Generic;

namespace CommonFrontEnd.Model.Order
{
    /// <summary>
    /// Nothing in this class ties NoOfRecs_s or NoOfPricePoint_s to the number of entries in
    /// lstPCASBESTRATESOLDGrp, so a reader should check both the stored numbers and the list's
    /// Count before indexing. There is no constructor, so every int field starts at 0, every string
    /// at null and the list at null.
    /// </summary>
    public class PCASQUERYMKTINFOREPLY : BaseMemberQuery
    {
        /// <summary>
        /// ReplyCode_s and NoOfRecs_s are stored as int, although MarketType_s and the other short
        /// fields share the same suffix. Copying either into a short needs an explicit cast, and
        /// values above 32767 would not survive that cast.
        /// </summary>
        private int FieldReplyCode_s;
        private int FieldNoOfRecs_s;
        /// <summary>
        /// Rates and quantities in this class are all whole int values with no fractional part. Any
        /// conversion to a fractional price is left to the code that reads them.
        /// </summary>
        private int FieldScripCode_l;
        private int FieldOpenRate_l;
        private int FieldCloseRate_l;
        private int FieldHighRate_l;
        private int FieldLowRate_l;
        private int FieldNoOfTrades_l;
        /// <summary>
        /// TradedVolume_l and TradedValue_l are Int32, so each tops out at 2,147,483,647. In
        /// unchecked code, adding to them past that wraps to a negative number instead of failing.
        /// </summary>
        private int FieldTradedVolume_l;
        private int FieldTradedValue_l;
        private int FieldLtradeQty_l;
        private int FieldLtradeRate_l;
        /// <summary>
        /// YTM_l, YTC_l and YTP_l are whole ints like the rates. Per-level counterparts carrying
        /// Buy and Sell prefixes sit on cPCASBESTRATESOLD.
        /// </summary>
        private int FieldYTM_l;
        private int FieldYTC_l;
        private int FieldYTP_l;
        private int FieldTodayClose_l;
        private int FieldBlockDealRefRate_l;
        private int FieldIndicativeEPrice_l;
        private int FieldIndicativeEQty_l;
        /// <summary>
        /// This is the only long field in the class, so it holds values beyond the Int32 range that
        /// every other numeric field here is limited to.
        /// </summary>
        private long FieldDataGenerationTime_ll;
        private int FieldTotBuyQty_l;
        private int FieldTotSellQty_l;
        /// <summary>
        /// Unit_c, Trend_c, SunFlag_c and AlNnFlag_c are strings, so a value of any length fits.
        /// Nothing here limits them to one character or checks them against a set of allowed
        /// values.
        /// </summary>
        private string FieldUnit_c;
        private string FieldTrend_c;
        private string FieldSunFlag_c;
        private string FieldAlNnFlag_c;
        /// <summary>
        /// LowerCktLimit_l and UpperCktLimit_l are independent ints. Nothing here checks that the
        /// lower value is not above the upper one, or that any rate falls between them.
        /// </summary>
        private int FieldLowerCktLimit_l;
        private int FieldUpperCktLimit_l;
        private int FieldWeightedAvg_l;
        /// <summary>
        /// MarketType_s, SessionNo_s, ReservedField5_s and NoOfPricePoint_s are shorts, limited to
        /// -32768 through 32767.
        /// </summary>
        private short FieldMarketType_s;
        private short FieldSessionNo_s;
        /// <summary>
        /// The time parts are held as four separate strings, with no parsing or range checks.
        /// Combining them into a time value, and handling a missing part, is left to callers.
        /// </summary>
        private string FieldLTPHour_c;
        private string FieldLTPMinute_c;
        private string FieldLTPSecond_c;
        private string FieldLTPMilliSecond_ca;
        private string FieldReservedField4_ca;
        private short FieldReservedField5_s;
        private short FieldNoOfPricePoint_s;
        /// <summary>
        /// Starts as null rather than an empty list, so code that loops over lstPCASBESTRATESOLDGrp
        /// must null-check it first or assign a list.
        /// </summary>
        private List<cPCASBESTRATESOLD> FieldlstPCASBESTRATESOLDGrp;
        public int ReplyCode_s
        {
            get { return this.FieldReplyCode_s; }
            set { this.FieldReplyCode_s = value; }
        }
        public int NoOfRecs_s
        {
            get { return this.FieldNoOfRecs_s; }
            set { this.FieldNoOfRecs_s = value; }
        }
        public int ScripCode_l
        {
            get { return this.FieldScripCode_l; }
            set { this.FieldScripCode_l = value; }
        }
        public int OpenRate_l
        {
            get { return this.FieldOpenRate_l; }
            set { this.FieldOpenRate_l = value; }
        }
        public int CloseRate_l
        {
            get { return this.FieldCloseRate_l; }
            set { this.FieldCloseRate_l = value; }
        }
        public int HighRate_l
        {
            get { return this.FieldHighRate_l; }
            set { this.FieldHighRate_l = value; }
        }
        public int LowRate_l
        {
            get { return this.FieldLowRate_l; }
            set { this.FieldLowRate_l = value; }
        }
        public int NoOfTrades_l
        {
            get { return this.FieldNoOfTrades_l; }
            set { this.FieldNoOfTrades_l = value; }
        }
        public int TradedVolume_l
        {
            get { return this.FieldTradedVolume_l; }
            set { this.FieldTradedVolume_l = value; }
        }
        public int TradedValue_l
        {
            get { return this.FieldTradedValue_l; }
            set { this.FieldTradedValue_l = value; }
        }
        public int LtradeQty_l
        {
            get { return this.FieldLtradeQty_l; }
            set { this.FieldLtradeQty_l = value; }
        }
        public int LtradeRate_l
        {
            get { return this.FieldLtradeRate_l; }
            set { this.FieldLtradeRate_l = value; }
        }
        public int YTM_l
        {
            get { return this.FieldYTM_l; }
            set { this.FieldYTM_l = value; }
        }
        public int YTC_l
        {
            get { return this.FieldYTC_l; }
            set { this.FieldYTC_l = value; }
        }
        public int YTP_l
        {
            get { return this.FieldYTP_l; }
            set { this.FieldYTP_l = value; }
        }
        public int TodayClose_l
        {
            get { return this.FieldTodayClose_l; }
            set { this.FieldTodayClose_l = value; }
        }
        public int BlockDealRefRate_l
        {
            get { return this.FieldBlockDealRefRate_l; }
            set { this.FieldBlockDealRefRate_l = value; }
        }
        public int IndicativeEPrice_l
        {
            get { return this.FieldIndicativeEPrice_l; }
            set { this.FieldIndicativeEPrice_l = value; }
        }
        public int IndicativeEQty_l
        {
            get { return this.FieldIndicativeEQty_l; }
            set { this.FieldIndicativeEQty_l = value; }
        }
        public long DataGenerationTime_ll
        {
            get { return this.FieldDataGenerationTime_ll; }
            set { this.FieldDataGenerationTime_ll = value; }
        }
        public int TotBuyQty_l
        {
            get { return this.FieldTotBuyQty_l; }
            set { this.FieldTotBuyQty_l = value; }
        }
        public int TotSellQty_l
        {
            get { return this.FieldTotSellQty_l; }
            set { this.FieldTotSellQty_l = value; }
        }
        public string Unit_c
        {
            get { return this.FieldUnit_c; }
            set { this.FieldUnit_c = value; }
        }
        public string Trend_c
        {
            get { return this.FieldTrend_c; }
            set { this.FieldTrend_c = value; }
        }
        public string SunFlag_c
        {
            get { return this.FieldSunFlag_c; }
            set { this.FieldSunFlag_c = value; }
        }
        public string AlNnFlag_c
        {
            get { return this.FieldAlNnFlag_c; }
            set { this.FieldAlNnFlag_c = value; }
        }
        public int LowerCktLimit_l
        {
            get { return this.FieldLowerCktLimit_l; }
            set { this.FieldLowerCktLimit_l = value; }
        }
        public int UpperCktLimit_l
        {
            get { return this.FieldUpperCktLimit_l; }
            set { this.FieldUpperCktLimit_l = value; }
        }
        public int WeightedAvg_l
        {
            get { return this.FieldWeightedAvg_l; }
            set { this.FieldWeightedAvg_l = value; }
        }
        public short MarketType_s
        {
            get { return this.FieldMarketType_s; }
            set { this.FieldMarketType_s = value; }
        }
        public short SessionNo_s
        {
            get { return this.FieldSessionNo_s; }
            set { this.FieldSessionNo_s = value; }
        }
        public string LTPHour_c
        {
            get { return this.FieldLTPHour_c; }
            set { this.FieldLTPHour_c = value; }
        }
        public string LTPMinute_c
        {
            get { return this.FieldLTPMinute_c; }
            set { this.FieldLTPMinute_c = value; }
        }
        public string LTPSecond_c
        {
            get { return this.FieldLTPSecond_c; }
            set { this.FieldLTPSecond_c = value; }
        }
        public string LTPMilliSecond_ca
        {
            get { return this.FieldLTPMilliSecond_ca; }
            set { this.FieldLTPMilliSecond_ca = value; }
        }
        public string ReservedField4_ca
        {
            get { return this.FieldReservedField4_ca; }
            set { this.FieldReservedField4_ca = value; }
        }
        public short ReservedField5_s
        {
            get { return this.FieldReservedField5_s; }
            set { this.FieldReservedField5_s = value; }
        }
        public short NoOfPricePoint_s
        {
            get { return this.FieldNoOfPricePoint_s; }
            set { this.FieldNoOfPricePoint_s = value; }
        }
        /// <summary>
        /// The getter hands back the stored list itself, so adding or removing entries through it
        /// changes this reply directly.
        /// </summary>
        public List<cPCASBESTRATESOLD> lstPCASBESTRATESOLDGrp
        {
            get { return this.FieldlstPCASBESTRATESOLDGrp; }
            set { this.FieldlstPCASBESTRATESOLDGrp = value; }
        }
    }
    /// <summary>
    /// One entry of the reply's list, with the buy fields first and then the same six fields
    /// repeated for the sell side. Unlike the other message classes here, it does not derive from
    /// BaseMemberQuery.
    /// </summary>
    public class cPCASBESTRATESOLD
    {
        private int FieldBuyRate_l;
        private int FieldBuyYTM_l;
        private int FieldBuyYTC_l;
        private int FieldBuyYTP_l;
        private int FieldBuyQty_l;
        private int FieldNoOfBidBuy_l;
        /// <summary>
        /// The sell fields mirror the buy fields one for one. Nothing here relates the two sides,
        /// for example by requiring a sell rate to be above a buy rate.
        /// </summary>
        private int FieldSellRate_l;
        private int FieldSellYTM_l;
        private int FieldSellYTC_l;
        private int FieldSellYTP_l;
        private int FieldSellQty_l;
        private int FieldNoOfBidSell_l;
        public int BuyRate_l
        {
            get { return this.FieldBuyRate_l; }
            set { this.FieldBuyRate_l = value; }
        }
        public int BuyYTM_l
        {
            get { return this.FieldBuyYTM_l; }
            set { this.FieldBuyYTM_l = value; }
        }
        public int BuyYTC_l
        {
            get { return this.FieldBuyYTC_l; }
            set { this.FieldBuyYTC_l = value; }
        }
        public int BuyYTP_l
        {
            get { return this.FieldBuyYTP_l; }
            set { this.FieldBuyYTP_l = value; }
        }
        public int BuyQty_l
        {
            get { return this.FieldBuyQty_l; }
            set { this.FieldBuyQty_l = value; }
        }
        public int NoOfBidBuy_l
        {
            get { return this.FieldNoOfBidBuy_l; }
            set { this.FieldNoOfBidBuy_l = value; }
        }
        public int SellRate_l
        {
            get { return this.FieldSellRate_l; }
            set { this.FieldSellRate_l = value; }
        }
        public int SellYTM_l
        {
            get { return this.FieldSellYTM_l; }
            set { this.FieldSellYTM_l = value; }
        }
        public int SellYTC_l
        {
            get { return this.FieldSellYTC_l; }
            set { this.FieldSellYTC_l = value; }
        }
        public int SellYTP_l
        {
            get { return this.FieldSellYTP_l; }
            set { this.FieldSellYTP_l = value; }
        }
        public int SellQty_l
        {
            get { return this.FieldSellQty_l; }
            set { this.FieldSellQty_l = value; }
        }
        public int NoOfBidSell_l
        {
            get { return this.FieldNoOfBidSell_l; }
            set { this.FieldNoOfBidSell_l = value; }
        }
    }

    /// <summary>
    /// ScripCodes_la is a single int, not a collection. NoOfScrips_s is stored on its own and is
    /// not checked against it.
    /// </summary>
    public class QUERYPCASMKTINFOREQ : BaseMemberQuery
    {
        private int FieldNoOfScrips_s;
        private int FieldScripCodes_la;
        public int NoOfScrips_s
        {
            get { return this.FieldNoOfScrips_s; }
            set { this.FieldNoOfScrips_s = value; }
        }
        public int ScripCodes_la
        {
            get { return this.FieldScripCodes_la; }
            set { this.FieldScripCodes_la = value; }
        }
    }
    /// <summary>
    /// Unlike QUERYPCASMKTINFOREQ, this request stores NoOfScrips_s as a short and adds Filler_s
    /// and MsgTag_l. ScripCodes_la is again a single int.
    /// </summary>
    public class QEAuctionMarketInfoRequest : BaseMemberQuery
    {
        private short FieldNoOfScrips_s;
        private short FieldFiller_s;
        private int FieldScripCodes_la;
        private int FieldMsgTag_l;
        public short NoOfScrips_s
        {
            get { return this.FieldNoOfScrips_s; }
            set { this.FieldNoOfScrips_s = value; }
        }
        public short Filler_s
        {
            get { return this.FieldFiller_s; }
            set { this.FieldFiller_s = value; }
        }
        public int ScripCodes_la
        {
            get { return this.FieldScripCodes_la; }
            set { this.FieldScripCodes_la = value; }
        }
        public int MsgTag_l
        {
            get { return this.FieldMsgTag_l; }
            set { this.FieldMsgTag_l = value; }
        }
    }
    /// <summary>
    /// The request carries a MsgTag_l alongside ScripCode_l and the UpperLmtQty_l value. None of
    /// them is validated here.
    /// </summary>
    public class EOddLotQueryRequestMemQuery : BaseMemberQuery
    {
        private int FieldMsgTag_l;
        private int FieldScripCode_l;
        private int FieldUpperLmtQty_l;
        public int MsgTag_l
        {
            get { return this.FieldMsgTag_l; }
            set { this.FieldMsgTag_l = value; }
        }
        public int ScripCode_l
        {
            get { return this.FieldScripCode_l; }
            set { this.FieldScripCode_l = value; }
        }
        public int UpperLmtQty_l
        {
            get { return this.FieldUpperLmtQty_l; }
            set { this.FieldUpperLmtQty_l = value; }
        }
    }
    /// <summary>
    /// Carries the same MsgTag_l field as the request class above, plus an int ReplyCode_s and
    /// free-text ReplyText_ca.
    /// </summary>
    public class EOddLotQueryReplyMemQuery : BaseMemberQuery
    {
        private int FieldMsgTag_l;
        private int FieldReplyCode_s;
        private string FieldReplyText_ca;
        public int MsgTag_l
        {
            get { return this.FieldMsgTag_l; }
            set { this.FieldMsgTag_l = value; }
        }
        public int ReplyCode_s
        {
            get { return this.FieldReplyCode_s; }
            set { this.FieldReplyCode_s = value; }
        }
        public string ReplyText_ca
        {
            get { return this.FieldReplyText_ca; }
            set { this.FieldReplyText_ca = value; }
        }
    }
    /// <summary>
    /// Bindable row derived from BaseViewModel. Its three properties each handle change
    /// notification differently.
    /// </summary>
    public class OddLotModel: CommonFrontEnd.ViewModel.BaseViewModel
    {
        private int FieldRate;
        private int FieldQty;
        private string FieldordID;
        public int Rate
        {
            get { return this.FieldRate; }
            // The change is raised under the name held in CommonData.LTP, not under "Rate". A
            // binding refreshes only if it listens for the name that constant holds.
            set { this.FieldRate = value; NotifyPropertyChanged(CommonData.LTP); }
        }
        public int Qty
        {
            get { return this.FieldQty; }
            // nameof(Qty) yields the literal "Qty", so renaming the property also renames the
            // raised name.
            set { this.FieldQty = value; NotifyPropertyChanged(nameof(Qty)); }
        }
        public string ordID
        {
            get { return this.FieldordID; }
            // ordID only stores the value and raises no change, so a bound view will not see later
            // assignments.
            set { this.FieldordID = value; }
        }
    }
}
