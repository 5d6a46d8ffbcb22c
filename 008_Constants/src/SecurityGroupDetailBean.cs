/*
 * Holds the names used by the security group screen. These are action names, the columns of a
 * detail record that carries SgId and ScId links along with the column count, then column titles,
 * user messages and the delimiters for the replies it rebuilds. All are static strings except the
 * two ints.
 */
using System;

namespace Constants
{
    public class SecurityGroupDetailBean
    {
        /// <summary>
        /// listSecurityGroup and deleteSecurityGroup equal their URL_ values in
        /// SecuritiesConstants, and editSecurityGroupDetails equals
        /// URL_EDIT_SECURITY_GROUP_DETAILS. addSecurityGroupDetails, however, ends in s and so
        /// differs from URL_ADD_SECURITY_GROUP_DETAIL.
        /// </summary>
        public static String SERVLET_LIST_SECURITYGROUP = "listSecurityGroup";
        public static String SERVLET_GET_SECURITYGROUPDETAILS = "getSecurityGroupDetails";
        public static String SERVLET_ADD_SECURITYGROUPDETAILS = "addSecurityGroupDetails";
        public static String SERVLET_EDIT_SECURITYGROUPDETAILS = "editSecurityGroupDetails";
        public static String SERVLET_DELETE_SECURITYGROUP = "deleteSecurityGroup";
       
        public static String f_Id = "Id";
        public static String f_SgId = "SgId";
        public static String f_ScId = "ScId";
        public static String f_CreatedBy = "CreatedBy";
        public static String f_CreatedAt = "CreatedAt";
        public static String f_LastUpdatedBy = "LastUpdatedBy";
        public static String f_LastUpdatedAt = "LastUpdatedAt";
        public static String f_Field1 = "Field1";
        public static String f_Field2 = "Field2";
        public static String f_Field3 = "Field3";
        public static String f_Field4 = "Field4";
        public static String f_RowState = "RowState";

        /// <summary>
        /// The count 12 covers the f_ members from Id through RowState.
        /// </summary>
        public static int NUMBER_OF_SECURITYGROUPDETAIL_PARAMETERS = 12;

        /// <summary>
        /// The security group screen: its column titles, its messages, the member its list box
        /// shows (the item's text: symbol, instrument, expiry, strike and option type) and the
        /// delimiters and row state of the replies it rebuilds.
        /// </summary>
        public static String SECURITY_GROUP_NAME = "Security Group";
        public static String ID = "Id";
        public static String CONTRACT_SYMBOL = "Symbol";
        public static String CONTRACT_SERIES = "Series";
        public static String CONTRACT_INSTRUMENT = "Instrument";
        public static String CONTRACT_EXPIRYDATE = "Expiry Date";
        public static String CONTRACT_STRIKEPRICE = "Strike Price";
        public static String CONTRACT_OPTIONTYPE = "Option Type";
        public static String CONTRACT_SYMBOLSTRIKEPRICEOPTION = "Text";
        public static String MESSAGE_SEARCH_CRITERIA = "Please enter a security group name.";
        public static String MESSAGE_SELECT_MARKET = "Please select a market.";
        public static String MESSAGE_SYMBOL = "Please enter a symbol.";
        public static String MESSAGE_SELECT_TOASSIGN = "Please select the securities to assign.";
        public static String MESSAGE_SELECT_ITEM_TO_BE_REMOVED = "Please select the securities to remove.";
        public static String MESSAGE_REMOVE_ITEM = "Remove the selected securities?";
        public static String MESSAGE_CLEAR_SECURITY_GROUP = "Remove all the securities of the group?";
        /// <summary>
        /// Joined as MESSAGE_SEARCH_SELECTED_SG + A + MESSAGE_SEARCH_OTHER_SG + B +
        /// MESSAGE_SEARCH_END, these pieces read "The securities shown are of the group A, not of
        /// B." The spaces and the comma are held in the pieces themselves.
        /// </summary>
        public static String MESSAGE_SEARCH_SELECTED_SG = "The securities shown are of the group ";
        public static String MESSAGE_SEARCH_OTHER_SG = ", not of ";
        public static String MESSAGE_SEARCH_END = ".";
        public static String MESSAGE_ERROR_OCCURRED_0041 = "Only an administrator can edit this security group.";
        /// <summary>
        /// The value ends in a colon and a space so that detail text can follow it directly.
        /// </summary>
        public static String MESSAGE_ERROR_OCCURRED_0054 = "Error 0054: ";
        /// <summary>
        /// RS and FS hold the same characters as StockConstants.RECORDSEPARATOR and
        /// COLUMNSEPARATOR. For example, "1|A~2|B" splits on RS into two rows, and each row splits
        /// on FS into two fields.
        /// </summary>
        public static String RS = "~";
        public static String FS = "|";
        public static String ROWSTATE_N = "N";
        public static String SRCH_BLANK_STRING = "";
        public static int SRCH_EQUAL_ZERO = 0;
    }

   
}
