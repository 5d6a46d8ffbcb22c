namespace Constants
{
    /// <summary>
    /// Texts and codes of the admin and risk screens of 035_UserConfiguration, under the class
    /// names those screens read them from. The classes are partial, since other parts name members
    /// of the same classes.
    /// </summary>
    public static partial class Common
    {
        public const string ALLTEXT = "ALL";
        public const string MARKET_ALL = "0";
        public const string SEGMENT_ALL = "0";
    }

    public static partial class MenuText
    {
        public const string RIGHTS_LIMITS = "Rights Limits";
        public const string ADD_HEADER = "Add";
        public const string EDIT_HEADER = "Edit";
        public const string ADD_ALL_HEADER = "Add All";
        public const string EDIT_ALL_HEADER = "Edit All";
    }

    public static partial class UserConfiguration
    {
        /// <summary>The level a trading-rights check applies at, as the check-level combo lists them.</summary>
        public enum CheckLevel
        {
            User = 0,
            Profile = 1
        }
    }

    public static partial class ListRightLimits
    {
        public const string SERVELET_NAME_LIST_RIGHT_LIMITS = "ListRightsLimits";

        public static partial class MessageConstants
        {
            public const string MENUITEM_USER_DETAILS = "User Details";
            public const string MENUITEM_USER_GROUP = "User Group";
            public const string MENUITEM_SECURITY = "Security";
            public const string SELECT_ROW_EDIT = "Select a row to edit";
            public const string SELECT_LOGINID_ACCOUNT_BRANCH_SEARCH = "Select a login id, account or branch to search";
            public const string SELECT_RECORD_DELETE = "Select a record to delete";
            public const string CONFIR_DELETE_RECORD = "Delete the selected record?";
        }
    }

    /// <summary>Request names and field names of the mark-to-market percentage screens.</summary>
    public static partial class MTMPercentage
    {
        public const string SERVLET_VIEW_MTMPERCENTAGE = "ViewMTMPercentage";
        public const string SERVLET_ADD_MTMPERCENTAGE = "AddMTMPercentage";
        public const string SERVLET_EDIT_MTMPERCENTAGE = "EditMTMPercentage";
        public const string SERVLET_PRE_EDIT_MTMPERCENTAGE = "EditPreMTMPercentage";
        public const string SERVLET_DELETE_MTMPERCENTAGE = "DeleteMTMPercentage";
        public const string f_MTMPID = "MTMPId";
        public const string f_MTMPPFID = "MTMPPFId";
        public const string f_MTMPUSId = "MTMPUSId";
        public const string f_MTMADMIN = "MTMADMIN";
        public const string f_MTMPLevel = "MTMPLevel";
        public const string f_MTMPExchangeId = "MTMPExchangeId";
        public const string f_MTMPMarketId = "MTMPMarketId";
        public const string f_MTMPSegmentId = "MTMPSegmentId";
        public const string f_MTMPCategory = "MTMPCategory";
        public const string f_MTMPOrderType = "MTMPOrderType";
        public const string f_MTMPCutOffPercent = "MTMPCutOffPercent";
        public const string f_MTMPWarningCategory = "MTMPWarningCategory";
        public const string f_MTMPWarningPercents = "MTMPWarningPercents";
        public const string f_MTMPBITVALUE = "MTMPBitValue";
        public const string f_RowState = "RowState";
    }

    /// <summary>
    /// The list header that the user-licence list puts in front of the rows of its reply: status,
    /// message, row count, then the rest of the reply from its column count on.
    /// </summary>
    public static partial class Formatting
    {
        public const string EMS_RDL_NUM = "0|";
        public const string EMS_RECORDS = "|";
        public const string FORMAT_NA = "NA";
    }

    public static partial class Titles
    {
        public const string EMS = "User Licence";
    }

    public static partial class Procedures
    {
        public const string DEALER_CERTIFICATE_WITHOUT_ID_Add = "AddDealerCertificate";
        public const string DEALER_CERTIFICATE_WITHOUT_ID_Modify = "EditDealerCertificate";
        public const string DEALER_CERTIFICATE_WITHOUT_PARAMS = "ListDealerCertificate";
        public const string UI_VALIDATE_PASSWORD = "UI_VALIDATE_PASSWORD";
        public const string UI_NEW_PASSWORD_SUBMIT = "UI_NEW_PASSWORD_SUBMIT";
    }

    public static partial class ASerror
    {
        public const string SELECT_ONE_ROW = "Select one row";
        public const string DELETE_CONFIRMATION = "Delete the selected record?";
    }

    /// <summary>Messages of the contract margin screen; VALID_MESSAGE_TEXT is what the price check returns for a valid value.</summary>
    public static partial class ERROR_CODES
    {
        public const string VALID_MESSAGE_TEXT = "VALID";
        public const string MSG_DECIMAL_CHECK = "Too many decimal places in the value";
        public const string MSG_SPECIAL_DECIMAL_CHECK = "Too many decimal places in the field";
        public const string MSG_RECORD_SAVED = "Record saved";
        public const string MSG_RECORD_EDIT = "Record updated";
        public const string MSG_SELECT_EX_WITH_FUTPTION = "Select an exchange with futures and options";
        public const string MSG_SPECIFY_CONTRACT_NAME = "Specify the contract name";
        public const string MSG_SPECIFY_MARGIN_TYPE = "Specify the margin type";
        public const string MSG_SPECIFY_USER_DETAILS = "Specify the user details";
    }

    public static partial class ContractBean
    {
        public const string COMMODITY_TOKEN = "CMCommodityToken";
    }

    public static partial class LabelNames
    {
        public const string lbl_group = "Group";
        public const string lbl_series = "Series";
        public const string lbl_symbol = "Symbol";
    }
}

namespace Constants
{
    /// <summary>Indexes and counts the list screens of 035 name.</summary>
    public static partial class NumericConstants
    {
        public const int ZERO = 0;
        public const int ONE = 1;
    }

    /// <summary>Texts of the risk preferences list (035 ListRiskPreferences).</summary>
    public static partial class ResourceConstants
    {
        public const string ALL = "ALL";
        public const string ADD = "ADD";
        public const string EMPTYSTRING = "";
        public const string NO_RECORD_OPEN = "Select a record to open";
        public const string DELETE_CONFIRM = "Delete the selected record?";
        public const string METHOD_DEFAULT_OPEN_STRING = "ListRiskPreferences.OpenDefault: ";
    }
}
