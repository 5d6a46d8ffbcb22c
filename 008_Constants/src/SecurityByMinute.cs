/*
 * Names the list action and the columns of a price record for an instrument: ids, three kinds of
 * token, contract terms, the day's traded volume, value and prices, audit fields, four spare
 * fields and the row state. Each value is the column name as a plain string. The count at the end
 * states how many of these columns the record has.
 */
using System;

namespace Constants
{
    public class SecurityByMinute
    {
        /// <summary>
        /// The action name is kept with the columns, so one class supplies both the request name
        /// and the names of the returned fields.
        /// </summary>
        public static String SERVELET_NAME_LIST_SECURITY_BY_MINUTE = "listSecurityByMinute";

        public static String f_Id = "Id";
        public static String f_ExId = "ExId";
        public static String f_SegmentId = "SegmentId";
        /// <summary>
        /// The record keeps a generic token and also a separate NSE token and ZALVITRO token.
        /// </summary>
        public static String f_Token = "Token";
        public static String f_NseToken = "NseToken";
        public static String f_ZalvitroToken = "ZalvitroToken";
        public static String f_InstrumentName = "InstrumentName";
        public static String f_Symbol = "Symbol";
        public static String f_Series = "Series";
        public static String f_ExpiryDate = "ExpiryDate";
        public static String f_StrikePrice = "StrikePrice";
        public static String f_OptionType = "OptionType";
        public static String f_VolumeTradedToday = "VolumeTradedToday";
        public static String f_ValueTradedToday = "ValueTradedToday";
        public static String f_AverageTradePrice = "AverageTradePrice";
        public static String f_LastTradePrice = "LastTradePrice";
        public static String f_OpenPrice = "OpenPrice";
        public static String f_ClosePrice = "ClosePrice";
        public static String f_HighPrice = "HighPrice";
        public static String f_LowPrice = "LowPrice";
        public static String f_Day = "Day";
        public static String f_PercentageChangeInPrice = "PercentageChangeInPrice";
        public static String f_NumberOfTradesToday = "NumberOfTradesToday";
        public static String f_CreatedBy = "CreatedBy";
        public static String f_CreatedAt = "CreatedAt";
        public static String f_LastUpdatedBy = "LastUpdatedBy";
        public static String f_LastUpdatedAt = "LastUpdatedAt";
        public static String f_Field1 = "Field1";
        public static String f_Field2 = "Field2";
        public static String f_Field3 = "Field4";
        public static String f_Field4 = "Field5";
        public static String f_RowState = "RowState";

        /// <summary>
        /// The count 32 matches the f_ members from Id through RowState, counted one by one, so
        /// adding or removing a column means changing this number too.
        /// </summary>
        public static int NUMBER_OF_SECURITYBYMINUTE_PARAMETERS = 32;
    }
}
