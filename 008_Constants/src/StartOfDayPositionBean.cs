/*
 * Names the columns of a start-of-day position record, keyed by user and contract ids and holding
 * net amount and net position. A count of those columns follows. After the count come names for
 * exchange, market and segment ids, contract terms, and buy, sell, settlement and premium figures.
 */
using System;

namespace Constants
{
    public class StartOfDayPositionBean
    {
        public static String f_Id = "Id";
        public static String f_UsId = "UsId";
        public static String f_CnId = "CnId";
        public static String f_NetAmount = "NetAmount";
        public static String f_NetPosition = "NetPosition";
        /// <summary>
        /// CreatedAt comes before CreatedBy here, and LastUpdatedAt before LastUpdatedBy, which is
        /// the reverse of the other record classes in this namespace.
        /// </summary>
        public static String f_CreatedAt = "CreatedAt";
        public static String f_CreatedBy = "CreatedBy";
        public static String f_LastUpdatedAt = "LastUpdatedAt";
        public static String f_LastUpdatedBy = "LastUpdatedBy";
        public static String f_Field1 = "Field1";
        public static String f_Field2 = "Field2";
        public static String f_Field3 = "Field3";
        public static String f_Field4 = "Field4";
        public static String f_RowState = "RowState";
        /// <summary>
        /// The count 14 covers only the members above it, Id through RowState; the twenty names
        /// declared below are not included.
        /// </summary>
        public static int NUMBER_OF_STARTOFDAYPOSITION_PARAMETERS = 14;

        public static String f_ExchangeId = "ExchangeId";
        public static String f_MarketId = "MarketId";
        public static String f_SegmentId = "SegmentId";
        public static String f_Token = "Token";
        public static String f_InstrumentName = "InstrumentName";
        public static String f_Symbol = "Symbol";
        public static String f_Series = "Series";
        public static String f_ExpiryDate = "ExpiryDate";
        public static String f_StrikePrice = "StrikePrice";
        public static String f_OptionType = "OptionType";
        public static String f_NetQuantity = "NetQuantity";
        public static String f_BuyAmount = "BuyAmount";
        public static String f_BuyQuantity = "BuyQuantity";
        public static String f_SellAmount = "SellAmount";
        public static String f_SellQuantity = "SellQuantity";
        public static String f_SettlementPrice = "SettlementPrice";
        public static String f_NetPremium = "NetPremium";
        public static String f_DailyMTM = "DailyMTM";
        public static String f_FutureSettlementValue = "FutureSettlementValue";
        public static String f_ExerciseAssignedValue = "ExerciseAssignedValue";
    }
}
