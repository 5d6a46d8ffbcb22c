/*
 * Carries one set of market figures as plain settable properties on top of EBaseRequest, with no
 * validation, defaults or logic, so whoever builds or reads it decides every value.
 */
using System.Collections.Generic;

namespace CommonFrontEnd.Model.ETIMessageStructure
{
    public class EPCASQUERYMKTINFOREPLY : EBaseRequest
    {
        public int ReplyCode_s { get; set; }
        public int NoOfRecs_s { get; set; }
        public int ScripCode_l { get; set; }
        public int OpenRate_l {get; set;}
        public int CloseRate_l {get; set;}
        public int HighRate_l {get; set;}
        public int LowRate_l   {get; set;}
        public int NoOfTrades_l   {get; set;}
        public int TradedVolume_l   {get; set;}
        public int TradedValue_l {get; set;}
        public int LtradeQty_l { get; set; }
        public int LtradeRate_l { get; set; }
        public int YTM_l { get; set; }
        public int YTC_l { get; set; }
        public int YTP_l { get; set; }
        public int TodayClose_l { get; set; }
        public int BlockDealRefRate_l { get; set; }
        public int IndicativeEPrice_l { get; set; }
        public int IndicativeEQty_l { get; set; }
        /// <summary>
        /// The only 64-bit field; every other numeric value is an int or a short, so a value beyond
        /// int range cannot be held in them.
        /// </summary>
        public long DataGenerationTime_ll { get; set; }
        public int TotBuyQty_l { get; set; }
        public int TotSellQty_l { get; set; }
        /// <summary>
        /// These four values are strings with no length check, so nothing here limits how many
        /// characters each holds.
        /// </summary>
        public string Unit_c { get; set; }
        public string Trend_c { get; set; }
        public string SunFlag_c { get; set; }
        public string AlNnFlag_c { get; set; }
        public int LowerCktLimit_l { get; set; }
        public int UpperCktLimit_l { get; set; }
        public int WeightedAvg_l { get; set; }
        public short MarketType_s {get; set;}
        public short SessionNo_s { get; set; }
        public string LTPHour_c { get; set; }
        public string LTPMinute_c { get; set; }
        public string LTPSecond_c { get; set; }
        public string LTPMilliSecond_ca { get; set; }
        public string ReservedField4_ca { get; set; }
        public short ReservedField5_s { get; set; }
        public short NoOfPricePoint_s { get; set; }
        /// <summary>
        /// Typed as a list of object, so readers must cast each element; it has no initializer and
        /// stays null until assigned.
        /// </summary>
        public IList<object> lstPCASBESTRATESOLDGrp{get; set;}
    }
}
