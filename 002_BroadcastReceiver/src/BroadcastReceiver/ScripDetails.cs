using System;
using System.Collections.Generic;

namespace BroadcastReceiver
{
    /// <summary>
    /// Touchline of one scrip as kept in BroadcastMasterMemory.objScripDetailsConDict: rates are
    /// raw integers in paise, quantities and values are 64-bit, and Det holds the best five
    /// buy/sell levels (five empty slots until a broadcast or a member query fills them).
    /// </summary>
    public class ScripDetails
    {
        public int ScripCode_l;
        public int Segment;
        public int OpenRate_l;
        public int HighRate_l;
        public int LowRate_l;
        public int CloseRate_l;
        public int PrevClosePrice_l;
        public int LastTradeRate_l;
        public long LastTradeQty_l;
        public int NoOfTrades_l;
        public long TradedVolume_l;
        public long TradedValue_l;
        public long TotBuyQty_l;
        public long TotSellQty_l;
        public int WtAvgRate_l;
        public int LowerCktLmt_l;
        public int UpperCktLmt_l;
        public int IndicativeEqPrice_l;
        public long IndicativeEqQuantity_l;
        public int BRP;
        public short MarketType_s;
        public short SessionNo_s;
        public short LTP_HH_s;
        public short LTP_MM_s;
        public short LTP_SS_s;
        public char Unit_c;
        public char BlockDeal_c;
        public BestFive[] Det = new BestFive[5];

        public double ChangeValue;
        public string ChangePercentage;
        public string OI;
        public long OIValue;
        public int UnderlyingLTP;
        public int futureLTP;
        public int lifetimeHigh;
        public int lifetimeLow;
        public int LowerLPPRange;
        public int UpperLPPRange;
        public long VolAsk;
        public string exchange;
        public string Exchange_Source;
        public string market;
        public int multiplier;
        public int boardlot;
        public double borrowAmt;
        public double borrowRate;
        public double lendAmt;
        public double lendRate;

        // The front end's view of the same row (026 copies the broadcast fields into these for
        // its screens and member queries). Rates stay in paise.
        public int ScriptCode_ZalvitroToken_NseToken;
        public string ScripID;
        public string Segment_Market;
        public string Exchange;
        public int lastTradeRateL;
        public long lastTradeQtyL;
        public int openRateL;
        public int closeRateL;
        public int highRateL;
        public int lowRateL;
        public int PrevcloseRateL;
        public int wtAvgRateL;
        public long totBuyQtyL;
        public long totSellQtyL;
        public double TrdVolume;
        public double TrdValue;
        public int LowerCtLmt;
        public int UprCtLmt;
        public int NoOfTrades;
        public int IndicateEqPrice;
        public long IndicateEqQty;
        public short MarketType;
        public short SessionNo;
        public int Multiplier;
        public int Boardlot;
        public double ChangeVal;
        public double BuyRateL;
        public double BuyQtyL;
        public double NoOfBidBuyL;
        public double FillerBuyL;
        public double SellRateL;
        public double SellQtyL;
        public double NoOfBidSellL;
        public double FillerSellL;
        public List<CommonFrontEnd.Model.BestFive> listBestFive = new List<CommonFrontEnd.Model.BestFive>();
        public string LastTradeTime;
        /// <summary>Time (HH:mm:ss) the last broadcast for the scrip was stored; "00:00:00" until one comes.</summary>
        public string LastUpdTime = "00:00:00";
        /// <summary>Set once a broadcast has filled the row, so a cached row counts as a quote.</summary>
        public bool HasBroadcastCome;
        public string FiftyTwoHigh;
        public string FiftyTwoLow;
        public string FiftyTwoHighDate;
        public string FiftyTwoLowDate;
        public string pqfactor;
        public string slbYeild;
    }

    /// <summary>
    /// One buy/sell level of ScripDetails.Det. The member query fills it from the front end's
    /// decimal model, so its fields are doubles.
    /// </summary>
    public class BestFive
    {
        public double BuyRate_l;
        public double BuyQty_l;
        public double NoOfBidBuy_l;
        public double FillerBuy_l;
        public double SellRate_l;
        public double SellQty_l;
        public double NoOfBidSell_l;
        public double FillerSell_l;
    }
}
