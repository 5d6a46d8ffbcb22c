/*
 * Plain field-only classes that carry scrip data: master details per scrip, 52-week highs and lows
 * with their dates, market mover rows, and a mapping of ISIN code, scrip code, scrip ID and
 * exchange. They have no methods and share no state. Four of the types each carry a long
 * ScripCode.
 */
using System;

namespace CommonFrontEnd.SharedMemories
{
    public static partial class MasterSharedMemory
    {
        #region FromZalvitroSharedMemory



        #endregion
    }

    #region new Added Class for MD Received in Common seperate thread
    public class ScripDataInfo
    {
        public long ScripCode;
        /// <summary>
        /// The 52-week values are whole numbers here, while ZALVITRO_FIFTYTWOWEEK_INFO_CFE holds them as
        /// decimal, so copying between the two types needs an explicit conversion.
        /// </summary>
        public long High52Week;
        public long Low52Week;
        public int segmentNo;
        public int Precision;
        public string GroupName;
        public string ScripId;
        public string ScripName;
        public string PartitionId;
        public string MarketSegmentID;

    }
    /// <summary>
    /// Holds the 52-week figures as decimal, together with the dates on which the high and the low
    /// were set.
    /// </summary>
    public class ZALVITRO_FIFTYTWOWEEK_INFO_CFE
    {
        public long ScripCode;
        public decimal FiftyTwoWeekHigh;
        public decimal FiftyTwoWeekLow;
        public DateTime FiftyTwoWeekHighDate;
        public DateTime FiftyTwoWeekLowDate;
    }
    /// <summary>
    /// A fuller master record than ScripDataInfo that adds lot, multiplier, tick size, expiry,
    /// instrument type and settlement type. ExpiryDate is kept as a string rather than a DateTime.
    /// </summary>
    public class ScripMasterAll
    {
        public long ScripCode;
        public string ScripId;
        public string ScripName;
        public int segmentNo;
        public int Precision;
        public int statergyID;
        public int MarketLot;
        public long QuantityMultiplier;
        public double TradableLotValue;
        public double TickSize;
        public string GroupName;
        public string PartitionId;
        public string MarketSegmentID;
        public string ExpiryDate;
        public char InstrumentType;
        public int SettlementType;
    }
    public class MktMoverBase
    {
        public long ScripCode;
        public string ScripId;
        /// <summary>
        /// Prices here are int while PerChange is double, so a percentage worked from these fields
        /// needs a floating-point conversion to avoid integer division.
        /// </summary>
        public int PrevClosePrice;
        public int LastTradeRate;
        public int IndicativeEqPrice;
        public double PerChange;
        public long TradedVolume;
        public long TradedValue;
        public string Unit;
        public string ScripGroup;
    }
    /// <summary>
    /// Field names carry their type as a suffix, such as _str for strings.
    /// </summary>
    public class CommonDictMap
    {
        public string ISINCode_str;
        public long ScripCode_1;
        public string ScripId_str;
        public string Exchange_str;
    }
    #endregion
}
