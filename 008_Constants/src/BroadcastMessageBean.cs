/*
 * Column keys for broadcast message records with the BM_ prefix, a count of them, user-side keys
 * with the US_ prefix, login-id keys and one request name. All are static fields, so the empty
 * constructor adds nothing.
 */
namespace Constants
{
    public class BroadcastMessageBean
    {
        public BroadcastMessageBean()
        {
        }
        public static string f_Id = "BM_ID";
        public static string f_MessageId = "BM_MESSAGE_ID";
        public static string f_TableName = "BM_TABLE_NAME";
        public static string f_Direction = "BM_DIRECTION";
        public static string f_Source = "BM_SOURCE";
        public static string f_Destination = "BM_DESTINATION";
        public static string f_Segment = "BM_SEGMENT";
        /// <summary>
        /// Token, NseToken and ZalvitroToken are separate columns, so one message can carry an
        /// exchange-specific token alongside the generic one.
        /// </summary>
        public static string f_NseToken = "BM_NSETOKEN";
        public static string f_ZalvitroToken = "BM_BSETOKEN";
        public static string f_Token = "BM_TOKEN";
        public static string f_IsIn = "BM_IS_IN";
        public static string f_InstrumentType = "BM_INSTRUMENT_TYPE";
        public static string f_Symbol = "BM_SYMBOL";
        public static string f_Series = "BM_SERIES";
        public static string f_ExpiryDate = "BM_EXPIRY_DATE";
        public static string f_StrikePrice = "BM_STRIKE_PRICE";
        public static string f_OptionType = "BM_OPTION_TYPE";
        public static string f_MessageType = "BM_MESSAGE_TYPE";
        /// <summary>
        /// f_MessageType and f_Type are separate keys, BM_MESSAGE_TYPE and BM_TYPE. Likewise
        /// f_TimeStamp, f_Timestamp1, f_Timestamp2 and f_LogTime each name their own column.
        /// </summary>
        public static string f_Type = "BM_TYPE";
        public static string f_TimeStamp = "BM_TIMESTAMP";
        public static string f_LogTime = "BM_LOG_TIME";
        public static string f_AlphaChar = "BM_ALPHA_CHAR";
        public static string f_TransactionCode = "BM_TRANSACTION_CODE";
        public static string f_ErrorCode = "BM_ERROR_CODE";
        public static string f_Timestamp1 = "BM_TIMESTAMP1";
        public static string f_Timestamp2 = "BM_TIMESTAMP2";
        public static string f_BranchId = "BM_BRANCH_ID";
        public static string f_BrokerNumber = "BM_BROKER_NUMBER";
        public static string f_ActionCode = "BM_ACTION_CODE";
        public static string f_Message = "BM_MESSAGE";
        public static string f_CreatedBy = "BM_CREATED_BY";
        public static string f_CreatedAt = "BM_CREATED_AT";
        public static string f_LastUpdatedBy = "BM_LAST_UPDATED_BY";
        public static string f_LastUpdatedAt = "BM_LAST_UPDATED_AT";
        public static string f_Field1 = "BM_FIELD1";
        public static string f_Field2 = "BM_FIELD2";
        public static string f_Field3 = "BM_FIELD3";
        public static string f_Field4 = "BM_FIELD4";
        public static string f_RowState = "BM_ROW_STATE";

        /// <summary>
        /// 39 counts the keys from f_Id through f_RowState. f_BuySell, though it carries the BM_
        /// prefix, and every key after this line fall outside the count, so adding a BM_ column
        /// above means raising it.
        /// </summary>
        public static int NUMBER_OF_BROADCASTMESSAGE_PARAMETERS = 39 ;
        /// <summary>
        /// These keys use the US_ prefix rather than BM_, for a user's id, back-office id,
        /// exchange, market and segment.
        /// </summary>
        public static string f_USID = "US_ID";
        public static string f_USBackOfficeId = "US_BACKOFFICE_ID";
        public static string f_ExchangeId = "US_EXCHANGE";
        public static string f_MarketId = "US_MARKET";
        public static string f_SegmentId = "US_SEGMENT";
        public static string f_BuySell = "BM_BUY_SELL";
        /// <summary>
        /// The two login-id keys carry no table prefix at all.
        /// </summary>
        public static string f_CreatedByLoginId = "CREATED_BY_LOGIN_ID";
        public static string f_LastUpdatedByLoginId = "LAST_UPDATED_BY_LOGIN_ID";

        /// <summary>
        /// The value keeps the URL_ prefix, so a match on the string must include it.
        /// </summary>
        public static string URL_BROADCAST_SERVLET = "URL_BROADCAST_SERVLET";

    }
}
