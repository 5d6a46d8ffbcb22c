/*
 * Column keys for auction records, covering instrument identity, auction numbers and rates,
 * order-side details, market depth, status, and the usual audit, spare and row-state keys. It also
 * has a creator-column alias and a check-flag key.
 */
namespace Constants
{
    public class AuctionBean
    {
        public AuctionBean()
        {
        }
        /// <summary>
        /// Uses the same A_ prefix as ActionBean. A_ID, the audit keys, A_FIELD1 to A_FIELD4 and
        /// A_ROW_STATE are the very same strings there, so the two classes cannot be told apart by
        /// these keys alone.
        /// </summary>
        public static string f_Id = "A_ID";
        public static string f_Exchange = "A_EXCHANGE";
        public static string f_Market = "A_MARKET";
        public static string f_Segment = "A_SEGMENT";
        public static string f_Token = "A_TOKEN";
        public static string f_NseToken = "A_NSETOKEN";
        /// <summary>
        /// f_ZalvitroToken holds the BSETOKEN key, the same pairing used in BroadcastMessageBean,
        /// Brokers and the alert keys.
        /// </summary>
        public static string f_ZalvitroToken = "A_BSETOKEN";
        public static string f_InstrumentName = "A_INSTRUMENT_NAME";
        public static string f_Symbol = "A_SYMBOL";
        public static string f_Series = "A_SERIES";
        public static string f_ExpiryDate = "A_EXPIRY_DATE";
        public static string f_StrikePrice = "A_STRIKE_PRICE";
        public static string f_OptionType = "A_OPTION_TYPE";
        public static string f_Number = "A_NUMBER";
        public static string f_SettlementNumber = "A_SETTLEMENT_NUMBER";
        public static string f_NoticeNumber = "A_NOTICE_NUMBER";
        public static string f_CutOffRate = "A_CUT_OFF_RATE";
        public static string f_HawalaRate = "A_HAWALA_RATE";
        public static string f_ClosingRate = "A_CLOSING_RATE";
        public static string f_CloseOutRate = "A_CLOSE_OUT_RATE";
        public static string f_FloorPrice = "A_FLOOR_PRICE";
        /// <summary>
        /// Go by the strings: f_Quantity holds A_BOARD_LOT_QUANTITY, f_BoardLot holds A_MARKET_LOT
        /// and f_Tick holds A_TOTAL_SIZE.
        /// </summary>
        public static string f_Quantity = "A_BOARD_LOT_QUANTITY";
        public static string f_BoardLot = "A_MARKET_LOT";
        public static string f_Tick = "A_TOTAL_SIZE";
        /// <summary>
        /// Likewise f_Broker holds A_UCC, f_Client holds A_GROUP_ID and f_BuySellIndicator holds
        /// A_BY_IS.
        /// </summary>
        public static string f_Broker = "A_UCC";
        public static string f_Client = "A_GROUP_ID";
        public static string f_BuySellIndicator = "A_BY_IS";
        public static string f_Date = "A_DATE";
        public static string f_Price = "A_PRICE";
        public static string f_TotalBuyQuantity = "A_TOTAL_BUY_QUANTITY";
        public static string f_BestBuyPrice = "A_BEST_BUY_PRICE";
        public static string f_TotalSellQuantity = "A_TOTAL_SELL_QUANTITY";
        public static string f_BestSellPrice = "A_BEST_SELL_PRICE";
        public static string f_SettlementPeriod = "A_SETTLEMENT_PERIOD";
        public static string f_AuctionStatus = "A_AUCTION_STATUS";
        public static string f_ActionCode = "A_ACTION_CODE";
        public static string f_CreatedBy = "A_CREATED_BY";
        public static string f_CreatedAt = "A_CREATED_AT";
        public static string f_LastUpdatedBy = "A_LAST_UPDATED_BY";
        public static string f_LastUpdatedAt = "A_LAST_UPDATED_AT";
        public static string f_Field1 = "A_FIELD1";
        public static string f_Field2 = "A_FIELD2";
        public static string f_Field3 = "A_FIELD3";
        public static string f_Field4 = "A_FIELD4";
        public static string f_RowState = "A_ROW_STATE";

        /// <summary>
        /// Same string as f_CreatedBy. The f_CheckFlag below is the plain "checkFlag" shared with
        /// AddUserBankTransaction.
        /// </summary>
        public static string f_CreatorColumnName = "A_CREATED_BY";
        public static string f_CheckFlag = "checkFlag";
    }
}
