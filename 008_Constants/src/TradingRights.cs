namespace Constants
{
    /// <summary>
    /// Column names for trading permission rows, each copied from
    /// IxbeLix.SDKAlgo.Constants.TradingRights when this class is first initialized. The fields are
    /// public and writable, so any assignment changes the value seen by every caller.
    /// </summary>
    public class TradingRights
    {
        public static string f_Id= IxbeLix.SDKAlgo.Constants.TradingRights.f_Id;
        public static string f_Type= IxbeLix.SDKAlgo.Constants.TradingRights.f_Type;
        public static string f_BrId = IxbeLix.SDKAlgo.Constants.TradingRights.f_BrId;
        public static string f_UsId= IxbeLix.SDKAlgo.Constants.TradingRights.f_UsId;
        public static string f_PfId= IxbeLix.SDKAlgo.Constants.TradingRights.f_PfId;
        public static string f_UserLevel= IxbeLix.SDKAlgo.Constants.TradingRights.f_UserLevel;
        public static string f_Exchange= IxbeLix.SDKAlgo.Constants.TradingRights.f_Exchange;
        public static string f_SecurityGroup= IxbeLix.SDKAlgo.Constants.TradingRights.f_SecurityGroup;
        public static string f_Segment= IxbeLix.SDKAlgo.Constants.TradingRights.f_Segment;
        public static string f_Symbol= IxbeLix.SDKAlgo.Constants.TradingRights.f_Symbol;
        public static string f_Series= IxbeLix.SDKAlgo.Constants.TradingRights.f_Series;
        public static string f_InstrumentName= IxbeLix.SDKAlgo.Constants.TradingRights.f_InstrumentName;
        public static string f_ExpiryDate= IxbeLix.SDKAlgo.Constants.TradingRights.f_ExpiryDate;
        public static string f_StrikePrice= IxbeLix.SDKAlgo.Constants.TradingRights.f_StrikePrice;
        public static string f_OptionType= IxbeLix.SDKAlgo.Constants.TradingRights.f_OptionType;
        public static string f_Permissions= IxbeLix.SDKAlgo.Constants.TradingRights.f_Permissions;
        public static string f_CreatedBy= IxbeLix.SDKAlgo.Constants.TradingRights.f_CreatedBy;
        public static string f_CreatedAt= IxbeLix.SDKAlgo.Constants.TradingRights.f_CreatedAt;
        public static string f_LastUpdatedBy= IxbeLix.SDKAlgo.Constants.TradingRights.f_LastUpdatedBy;
        public static string f_LastUpdatedAt= IxbeLix.SDKAlgo.Constants.TradingRights.f_LastUpdatedAt;
        public static string f_Field1= IxbeLix.SDKAlgo.Constants.TradingRights.f_Field1;
        public static string f_Field2= IxbeLix.SDKAlgo.Constants.TradingRights.f_Field2;
        public static string f_Field3= IxbeLix.SDKAlgo.Constants.TradingRights.f_Field3;
        public static string f_Field4= IxbeLix.SDKAlgo.Constants.TradingRights.f_Field4;
        public static string f_RowState= IxbeLix.SDKAlgo.Constants.TradingRights.f_RowState;
        /// <summary>
        /// f_Market sits after f_RowState, but it is an ordinary column name. Its place in the file
        /// has no effect on its value.
        /// </summary>
        public static string f_Market = IxbeLix.SDKAlgo.Constants.TradingRights.f_Market;
        
        /// <summary>
        /// Hand-maintained literal 25. It is not computed from the column fields, so it does not
        /// follow changes to them.
        /// </summary>
        public static int NUMBER_OF_TRADINGRIGHTS_PARAMETERS = 25;
        
        /// <summary>
        /// Service names for adding, editing, pre-editing, listing and deleting trading rights.
        /// Each maps to the SDK member with the same name.
        /// </summary>
        public static string SERVLET_NAME_ADD_TRADING_RIGHT=IxbeLix.SDKAlgo.Constants.TradingRights.SERVLET_NAME_ADD_TRADING_RIGHT;
        public static string SERVLET_NAME_EDIT_TRADING_RIGHT= IxbeLix.SDKAlgo.Constants.TradingRights.SERVLET_NAME_EDIT_TRADING_RIGHT;
        public static string SERVLET_NAME_PRE_EDIT_TRADING_RIGHT=IxbeLix.SDKAlgo.Constants.TradingRights.SERVLET_NAME_PRE_EDIT_TRADING_RIGHT;
        public static string SERVLET_NAME_LIST_TRADING_RIGHT=IxbeLix.SDKAlgo.Constants.TradingRights.SERVLET_NAME_LIST_TRADING_RIGHT;
        public static string SERVLET_NAME_DELETE_TRADING_RIGHT=IxbeLix.SDKAlgo.Constants.TradingRights.SERVLET_NAME_DELETE_TRADING_RIGHT;
    }
}
