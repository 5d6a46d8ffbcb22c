/*
 * Serves the currency contract screens. It repeats the contract column keys and count, adds
 * request names for searching currency contracts and fetching their details, and holds the texts
 * those screens use: column titles, error messages, a symbol key and a record count. All members
 * are static fields read at run time, so nothing here runs beyond their initial assignments.
 */
namespace Constants
{
    /// <summary>
    /// Column keys for ZALVITRO currency contracts. Every key is the same string as in ZALVITROContractBean,
    /// so only the request names below differ.
    /// </summary>
    public class ZALVITROCurrencyContractBean
    {
        public ZALVITROCurrencyContractBean()
        {
        }
        public static string f_Id = "BC_ID";
        public static string f_Token = "BC_TOKEN";
        public static string f_InstrumentType = "BC_INSTRUMENT_TYPE";
        public static string f_ProductId = "BC_PRODUCT_ID";
        public static string f_ProductType = "BC_PRODUCT_TYPE";
        public static string f_ProductCode = "BC_PRODUCT_CODE";
        public static string f_AssetId = "BC_ASSET_ID";
        public static string f_AssetCode = "BC_ASSET_CODE";
        public static string f_AssetType = "BC_ASSET_TYPE";
        public static string f_ScriptId = "BC_SCRIPT_ID";
        public static string f_SeriesType = "BC_SERIES_TYPE";
        public static string f_SeriesName = "BC_SERIES_NAME";
        public static string f_Multiplier = "BC_MULTIPLIER";
        public static string f_MarketLot = "BC_MARKET_LOT";
        public static string f_CeilingDepth = "BC_CEILING_DEPTH";
        public static string f_CallPut = "BC_CALL_PUT";
        public static string f_OptionStyle = "BC_OPTION_STYLE";
        public static string f_StrikePrice = "BC_STRIKE_PRICE";
        public static string f_NearMonthSeriesId = "BC_NEAR_MONTH_SERIES_ID";
        public static string f_FarMonthSeriesId = "BC_FAR_MONTH_SERIES_ID";
        public static string f_StartDate = "BC_START_DATE";
        public static string f_ExpiryDate = "BC_EXPIRY_DATE";
        public static string f_DisplayExpiryDate = "BC_DISPLAY_EXPIRY_DATE";
        public static string f_ContractMonth = "BC_CONTRACT_MONTH";
        public static string f_DecimalLocator = "BC_DECIMAL_LOCATOR";
        public static string f_SeriesCode = "BC_SERIES_CODE";
        public static string f_SettlementType = "BC_SETTLEMENT_TYPE";
        public static string f_PqFactor = "BC_PQ_FACTOR";
        public static string f_TickSize = "BC_TICK_SIZE";
        public static string f_CreatedBy = "BC_CREATED_BY";
        public static string f_CreatedAt = "BC_CREATED_AT";
        public static string f_LastUpdatedBy = "BC_LAST_UPDATED_BY";
        public static string f_LastUpdatedAt = "BC_LAST_UPDATED_AT";
        public static string f_Field1 = "BC_FIELD1";
        public static string f_Field2 = "BC_FIELD2";
        public static string f_Field3 = "BC_FIELD3";
        public static string f_Field4 = "BC_FIELD4";
        public static string f_RowState = "BC_ROW_STATE";

        /// <summary>
        /// This count equals the thirty-eight keys above, as in ZALVITROContractBean.
        /// </summary>
        public static int NUMBER_OF_PARAMETERS = 38;

        /// <summary>
        /// These request names differ from those in ZALVITROContractBean. The details name keeps
        /// the mixed-case "Currency", so a case-sensitive match must use it exactly.
        /// </summary>
        public static string SERVLET_NAME_ZALVITRO_CURRENCY_CONTRACTS_SEARCH = "ZALVITRO_CURRENCY_CONTRACTS_SEARCH";
        public static string SERVLET_NAME_GET_ZALVITRO_Currency_CONTRACT_DETAILS = "GET_ZALVITRO_Currency_CONTRACT_DETAILS";

        /// <summary>
        /// Names, codes and texts that the screens read from this class (the column titles of the
        /// currency contract list among them).
        /// </summary>
        public static string ColumnHeaders_SIZE_ExpiryDate = "Expiry Date";
        public static string ColumnHeaders_SIZE_ID = "Id";
        /// <summary>
        /// Field names and titles do not always agree. ColumnHeaders_SIZE_InstrumentName holds
        /// "Instrument Type" and ColumnHeaders_SIZE_OptionType holds "Option Style", the wording of
        /// f_InstrumentType and f_OptionStyle.
        /// </summary>
        public static string ColumnHeaders_SIZE_InstrumentName = "Instrument Type";
        public static string ColumnHeaders_SIZE_OptionType = "Option Style";
        public static string ColumnHeaders_SIZE_Series = "Series";
        public static string ColumnHeaders_SIZE_SeriesName = "Series Name";
        public static string ColumnHeaders_SIZE_StrikePrice = "Strike Price";
        /// <summary>
        /// These six error texts each name an operation: display, fetch, find, select, show and
        /// column sort. Each is plain text with no key prefix.
        /// </summary>
        public static string ERROR_IN_DISPLAY_CONTRACT = "Error in display contract";
        public static string ERROR_IN_FETCH_CONTRACT = "Error in fetch contract";
        public static string ERROR_IN_FIND_CONTRACT = "Error in find contract";
        public static string ERROR_IN_SELECT_CONTRACT = "Error in select contract";
        public static string ERROR_IN_SHOW_CONTRACT = "Error in show contract";
        public static string ERROR_IN_SORT_COLUMN = "Error in sort column";
        /// <summary>
        /// Holds its own name as its value, like the request-name keys, rather than a display text.
        /// </summary>
        public static string INSERT_SYMBOL = "INSERT_SYMBOL";
        /// <summary>
        /// This is the only int among these screen values, and code that reads it gets 100 at run
        /// time. Being static rather than const, an assignment anywhere changes it for every later
        /// reader.
        /// </summary>
        public static int NUM_REC_CURRENCY_CONTRACTS = 100;
        /// <summary>
        /// A second details request name in camel case, "getCurrencyContractDetails", distinct from
        /// SERVLET_NAME_GET_ZALVITRO_Currency_CONTRACT_DETAILS above; the two strings are not
        /// interchangeable.
        /// </summary>
        public static string SERVLET_NAME_GET_CURRENCY_CONTRACT_DETAILS = "getCurrencyContractDetails";
    }
}
