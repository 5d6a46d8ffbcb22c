/*
 * Builds one TradingRights class from two partial parts in the same namespace. The first part
 * copies the trading rights names and the add, edit, pre-edit, list and delete service names from
 * the SDK class into writable static fields. Reading any of those fields first requires the type
 * initializer to have run. The second part holds constants defined here, which the compiler writes
 * into calling code, can never be assigned, and can be read without type initialization. Because
 * both parts make one class, a member name declared in one part cannot be declared again in the
 * other.
 */
namespace Constants
{
    /// <summary>
    /// Column names for trading permission rows, each copied from
    /// IxbeLix.SDKAlgo.Constants.TradingRights when this class is first initialized. The fields are
    /// public and writable, so any assignment changes the value seen by every caller.
    /// </summary>
    public partial class TradingRights
    {
        /// <summary>
        /// Inside this class the bare name TradingRights means this class, so the SDK type has to
        /// be named in full for these fields to read it.
        /// </summary>
        public static string f_Id= IxbeLix.SDKAlgo.Constants.TradingRights.f_Id;
        public static string f_Type= IxbeLix.SDKAlgo.Constants.TradingRights.f_Type;
        /// <summary>
        /// f_BrId, f_UsId and f_PfId keep the SDK spelling. f_PfId differs in case from
        /// UserConfigurationBean.f_PFId, and C# treats the two as different names.
        /// </summary>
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
        public static string f_Market = IxbeLix.SDKAlgo.Constants.TradingRights.f_Market;
        
        /// <summary>
        /// The count 25 is a literal of this class and is not affected by the SDK or by the number
        /// of fields listed.
        /// </summary>
        public static int NUMBER_OF_TRADINGRIGHTS_PARAMETERS = 25;
        
        public static string SERVLET_NAME_ADD_TRADING_RIGHT=IxbeLix.SDKAlgo.Constants.TradingRights.SERVLET_NAME_ADD_TRADING_RIGHT;
        public static string SERVLET_NAME_EDIT_TRADING_RIGHT= IxbeLix.SDKAlgo.Constants.TradingRights.SERVLET_NAME_EDIT_TRADING_RIGHT;
        public static string SERVLET_NAME_PRE_EDIT_TRADING_RIGHT=IxbeLix.SDKAlgo.Constants.TradingRights.SERVLET_NAME_PRE_EDIT_TRADING_RIGHT;
        public static string SERVLET_NAME_LIST_TRADING_RIGHT=IxbeLix.SDKAlgo.Constants.TradingRights.SERVLET_NAME_LIST_TRADING_RIGHT;
        public static string SERVLET_NAME_DELETE_TRADING_RIGHT=IxbeLix.SDKAlgo.Constants.TradingRights.SERVLET_NAME_DELETE_TRADING_RIGHT;
    }
}

namespace Constants
{
    /// <summary>
    /// Names of the trading rights screen (035 TradingRights): the special symbol values, the user
    /// modes, the names of its own controls that it finds by name, the columns it tags its controls
    /// with, and the empty record it builds (_Fields, the column names each followed by COMMA,
    /// _From, one empty value per column), read through RecordSplitter.RecordHelper.
    /// </summary>
    public partial class TradingRights
    {
        public const string FIELD_EMPTY = "";
        /// <summary>
        /// FIELD_MINUSONE is the text "-1", not a number, so it can match only in a string
        /// comparison.
        /// </summary>
        public const string FIELD_MINUSONE = "-1";
        public const string ALL_SYMBOL = "*";
        /// <summary>
        /// MODE_P and MODE_R are the single characters "%" and "_". The user mode letters "P" and
        /// "R" are separate constants, USER_MODE_P and USER_MODE_R.
        /// </summary>
        public const string MODE_P = "%";
        public const string MODE_R = "_";
        public const string TRADDATE = "TRADDATE";
        public const string USER_MODE_P = "P";
        public const string USER_MODE_R = "R";
        /// <summary>
        /// The separator named COMMA is the pipe character "|".
        /// </summary>
        public const string COMMA = "|";
        public const string _Fields = "0~";
        public const string _From = "~~~~";
        /// <summary>
        /// Each control name equals the constant's own name without the leading underscore. The
        /// compiler does not check these strings against the form, so renaming a control means
        /// editing its string here too.
        /// </summary>
        public const string _cbExchange = "cbExchange";
        public const string _cbMarket = "cbMarket";
        public const string _cbSegment = "cbSegment";
        public const string _cbMode = "cbMode";
        public const string _cbFoType = "cbFoType";
        public const string _rbProfile = "rbProfile";
        public const string _lvTradingRightRestrictions = "lvTradingRightRestrictions";
        /// <summary>
        /// Each f_ constant below holds its own name without the f_ prefix; for example, f_FromDate
        /// is "FromDate".
        /// </summary>
        public const string f_EMSExchange = "EMSExchange";
        public const string f_EMSMarket = "EMSMarket";
        public const string f_Instrument = "Instrument";
        public const string f_FromDate = "FromDate";
        public const string f_Text = "Text";
        public const string f_CMNSE = "CMNSE";
        public const string f_FMNSE = "FMNSE";
        public const string f_CMBSE = "CMBSE";
        public const string f_FMBSE = "FMBSE";
        public const string f_TotalSegments = "TotalSegments";
        /// <summary>
        /// Changing this message or the prefix below changes the text only in assemblies rebuilt
        /// afterwards, because const values are copied into callers when they compile.
        /// </summary>
        public const string mg_SuspendedRightsMsg = "The trading rights of this user are suspended";
        public const string ms_CheckMode = "TradingRights.CheckMode: ";
    }
}
