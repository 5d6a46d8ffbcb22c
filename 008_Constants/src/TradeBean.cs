/*
 * Re-exposes the trade names and trade service names of the SDK TradeBean in the Constants
 * namespace, each string read from an SDK member during type initialization. The parameter count
 * is the only member that does not come from the SDK. A further block of names after the service
 * names is read the same way, so the members are not sorted by kind. No initializer reads another
 * member of this class, so reordering the lines changes no value.
 */
namespace Constants
{
    /// <summary>
    /// Trade column names and service names, each copied from IxbeLix.SDKAlgo.Constants.TradeBean
    /// at type initialization. The fields are writable statics, so assigning one here changes it
    /// for all callers in the process, but does not affect the SDK class.
    /// </summary>
    public class TradeBean
    {
        /// <summary>
        /// The SDK type is written out in full because a bare TradeBean inside this class names the
        /// class itself. The field would then copy its own value, which is still null.
        /// </summary>
        public static string f_Id = IxbeLix.SDKAlgo.Constants.TradeBean.f_Id;
        public static string f_TableName = IxbeLix.SDKAlgo.Constants.TradeBean.f_TableName;
        public static string f_Direction = IxbeLix.SDKAlgo.Constants.TradeBean.f_Direction;
        public static string f_Source = IxbeLix.SDKAlgo.Constants.TradeBean.f_Source;
        public static string f_Destination = IxbeLix.SDKAlgo.Constants.TradeBean.f_Destination;
        public static string f_Segment = IxbeLix.SDKAlgo.Constants.TradeBean.f_Segment;
        /// <summary>
        /// Three token names sit side by side: f_NseToken, f_ZalvitroToken and f_Token. Each reads
        /// its own SDK member, so they may hold different strings.
        /// </summary>
        public static string f_NseToken = IxbeLix.SDKAlgo.Constants.TradeBean.f_NseToken;
        public static string f_ZalvitroToken = IxbeLix.SDKAlgo.Constants.TradeBean.f_ZalvitroToken;
        public static string f_Token = IxbeLix.SDKAlgo.Constants.TradeBean.f_Token;
        public static string f_Isin = IxbeLix.SDKAlgo.Constants.TradeBean.f_Isin;
        public static string f_InstrumentType = IxbeLix.SDKAlgo.Constants.TradeBean.f_InstrumentType;
        public static string f_Symbol = IxbeLix.SDKAlgo.Constants.TradeBean.f_Symbol;
        public static string f_Series = IxbeLix.SDKAlgo.Constants.TradeBean.f_Series;
        public static string f_ExpiryDate = IxbeLix.SDKAlgo.Constants.TradeBean.f_ExpiryDate;
        public static string f_StrikePrice = IxbeLix.SDKAlgo.Constants.TradeBean.f_StrikePrice;
        public static string f_OptionType = IxbeLix.SDKAlgo.Constants.TradeBean.f_OptionType;
        public static string f_MessageType = IxbeLix.SDKAlgo.Constants.TradeBean.f_MessageType;
        public static string f_Type = IxbeLix.SDKAlgo.Constants.TradeBean.f_Type;
        /// <summary>
        /// f_TimeStamp, f_LogTime and, further down, f_TimeStamp1, f_TimeStamp2 and f_TradeTime are
        /// separate names, each read from its own SDK member.
        /// </summary>
        public static string f_TimeStamp = IxbeLix.SDKAlgo.Constants.TradeBean.f_TimeStamp;
        public static string f_LogTime = IxbeLix.SDKAlgo.Constants.TradeBean.f_LogTime;
        public static string f_AlphaChar = IxbeLix.SDKAlgo.Constants.TradeBean.f_AlphaChar;
        public static string f_TransactionCode = IxbeLix.SDKAlgo.Constants.TradeBean.f_TransactionCode;
        public static string f_ErrorCode = IxbeLix.SDKAlgo.Constants.TradeBean.f_ErrorCode;
        public static string f_TimeStamp1 = IxbeLix.SDKAlgo.Constants.TradeBean.f_TimeStamp1;
        public static string f_TimeStamp2 = IxbeLix.SDKAlgo.Constants.TradeBean.f_TimeStamp2;
        public static string f_UsId = IxbeLix.SDKAlgo.Constants.TradeBean.f_UsId;
        public static string f_Number = IxbeLix.SDKAlgo.Constants.TradeBean.f_Number;
        /// <summary>
        /// The lower-case i in f_BuySellindicator is part of the SDK member name as well as this
        /// one. C# names are case sensitive, so the spelling cannot be changed on one side only.
        /// </summary>
        public static string f_BuySellindicator = IxbeLix.SDKAlgo.Constants.TradeBean.f_BuySellindicator;
        public static string f_Volume = IxbeLix.SDKAlgo.Constants.TradeBean.f_Volume;
        public static string f_Price = IxbeLix.SDKAlgo.Constants.TradeBean.f_Price;		
        public static string f_OrderNumber = IxbeLix.SDKAlgo.Constants.TradeBean.f_OrderNumber;
        public static string f_BrokerId = IxbeLix.SDKAlgo.Constants.TradeBean.f_BrokerId;
        public static string f_TraderId = IxbeLix.SDKAlgo.Constants.TradeBean.f_TraderId;
        /// <summary>
        /// f_OrginalVolume is spelled the same way as the SDK member it reads. Renaming it here
        /// breaks the callers, and renaming the right side breaks the build.
        /// </summary>
        public static string f_OrginalVolume = IxbeLix.SDKAlgo.Constants.TradeBean.f_OrginalVolume;
        public static string f_OriginalDisclosedVolume = IxbeLix.SDKAlgo.Constants.TradeBean.f_OriginalDisclosedVolume;
        public static string f_RemainingVolume = IxbeLix.SDKAlgo.Constants.TradeBean.f_RemainingVolume;
        public static string f_DisclosedVolumeRemaining = IxbeLix.SDKAlgo.Constants.TradeBean.f_DisclosedVolumeRemaining;
        public static string f_VolumeFilledToday = IxbeLix.SDKAlgo.Constants.TradeBean.f_VolumeFilledToday;
        public static string f_TradeTime = IxbeLix.SDKAlgo.Constants.TradeBean.f_TradeTime;
        public static string f_CounterOrderNumber = IxbeLix.SDKAlgo.Constants.TradeBean.f_CounterOrderNumber;
        public static string f_CounterBroker = IxbeLix.SDKAlgo.Constants.TradeBean.f_CounterBroker;
        public static string f_CreatedBy = IxbeLix.SDKAlgo.Constants.TradeBean.f_CreatedBy;
        public static string f_CreatedAt = IxbeLix.SDKAlgo.Constants.TradeBean.f_CreatedAt;
        public static string f_LastUpdatedBy = IxbeLix.SDKAlgo.Constants.TradeBean.f_LastUpdatedBy;
        public static string f_LastUpdatedAt = IxbeLix.SDKAlgo.Constants.TradeBean.f_LastUpdatedAt;
        public static string f_Field1 = IxbeLix.SDKAlgo.Constants.TradeBean.f_Field1;
        public static string f_Field2 = IxbeLix.SDKAlgo.Constants.TradeBean.f_Field2;
        public static string f_Field3 = IxbeLix.SDKAlgo.Constants.TradeBean.f_Field3;
        public static string f_Field4 = IxbeLix.SDKAlgo.Constants.TradeBean.f_Field4;
        public static string f_RowState = IxbeLix.SDKAlgo.Constants.TradeBean.f_RowState;
        /// <summary>
        /// f_BackOfficeId with f_OldBackOfficeId, and f_ParticipantCode with f_OldParticipantCode,
        /// each pair a current name with an old one. Each of the four reads its own SDK member.
        /// </summary>
        public static string f_BackOfficeId = IxbeLix.SDKAlgo.Constants.TradeBean.f_BackOfficeId;
        public static string f_OldBackOfficeId = IxbeLix.SDKAlgo.Constants.TradeBean.f_OldBackOfficeId;
        public static string f_ParticipantCode = IxbeLix.SDKAlgo.Constants.TradeBean.f_ParticipantCode;
        public static string f_OldParticipantCode = IxbeLix.SDKAlgo.Constants.TradeBean.f_OldParticipantCode;
        public static string f_BookType = IxbeLix.SDKAlgo.Constants.TradeBean.f_BookType;
        
        /// <summary>
        /// The literal 50 is set here and is neither counted from the members nor read from the
        /// SDK, so it changes only when someone edits it.
        /// </summary>
        public static int NUMBER_OF_TRADE_PARAMETERS = 50;
        
        public static string URL_CHANGE_TRADE_FOR_DELIVERY =IxbeLix.SDKAlgo.Constants.TradeBean.URL_CHANGE_TRADE_FOR_DELIVERY;
        public static string URL_APPROVAL =IxbeLix.SDKAlgo.Constants.TradeBean.URL_CHANGE_TRADE_FOR_DELIVERY;
        public static string URL_DISAPPROVAL =IxbeLix.SDKAlgo.Constants.TradeBean.URL_CHANGE_TRADE_FOR_DELIVERY;
        /// <summary>
        /// TRADETODELIVERY and the two servlet names below it each read the SDK member of the same
        /// name.
        /// </summary>
        public static string TRADETODELIVERY =IxbeLix.SDKAlgo.Constants.TradeBean.TRADETODELIVERY;
        public static string SERVLET_NAME_PRE_EDIT_TRADE=IxbeLix.SDKAlgo.Constants.TradeBean.SERVLET_NAME_PRE_EDIT_TRADE;
        public static string SERVLET_NAME_EDIT_TRADE=IxbeLix.SDKAlgo.Constants.TradeBean.SERVLET_NAME_EDIT_TRADE;

        /// <summary>
        /// This second block of names reads the SDK in the same way. f_Exchange and f_Market here
        /// belong to TradeBean and do not share storage with the members of the same name in
        /// TradingRights or TopGainerBean.
        /// </summary>
        public static string f_Exchange= IxbeLix.SDKAlgo.Constants.TradeBean.f_Exchange;
        public static string f_Market= IxbeLix.SDKAlgo.Constants.TradeBean.f_Market;
        public static string f_CreatedByLoginId = IxbeLix.SDKAlgo.Constants.TradeBean.f_CreatedByLoginId;
        public static string f_LastUpdatedByLoginId = IxbeLix.SDKAlgo.Constants.TradeBean.f_LastUpdatedByLoginId;
        public static string f_AdminUsId = IxbeLix.SDKAlgo.Constants.TradeBean.f_AdminUsId;
        public static string f_AdminUSBackOfficeId = IxbeLix.SDKAlgo.Constants.TradeBean.f_AdminUSBackOfficeId;
        public static string f_Identifier = IxbeLix.SDKAlgo.Constants.TradeBean.f_Identifier;
        public static string f_USBackOfficeId = IxbeLix.SDKAlgo.Constants.TradeBean.f_USBackOfficeId;
        /// <summary>
        /// f_ErrorMessage is a different name from f_ErrorCode above. It is the last initializer in
        /// the class, so it runs after all the others during type initialization.
        /// </summary>
        public static string f_ErrorMessage = IxbeLix.SDKAlgo.Constants.TradeBean.f_ErrorMessage;
    }
}
