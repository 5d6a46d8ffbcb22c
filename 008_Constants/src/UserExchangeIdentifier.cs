/*
 * Keeps the column names, request paths and validation message keys for an exchange identifier
 * record, as public static strings. They are set once during type initialization and read by name
 * elsewhere; there is no logic.
 */
using System;

namespace Constants
{
    public class UserExchangeIdentifier
    {
        /// <summary>
        /// The empty constructor creates an instance with no state, since every member is static.
        /// </summary>
        public UserExchangeIdentifier()
        {
        }
        /// <summary>
        /// Each f_ value is the field name without the prefix, for example f_PinCode holds
        /// "PinCode".
        /// </summary>
        public static string f_Id = "Id";
        public static string f_Exchange = "Exchange";
        public static string f_Market = "Market";
        public static string f_Segment = "Segment";
        public static string f_PinCode = "PinCode";
        public static string f_BranchCode = "BranchCode";
        public static string f_ClientId = "ClientId";
        public static string f_ProgramTrading = "ProgramTrading";
        public static string f_VendorCode = "VendorCode";
        public static string f_UserId = "UserId";
        public static string f_TraderId = "TraderId";
        public static string f_BrokerId = "BrokerId";
        public static string f_NnfExchangeId = "NnfExchangeId";
        public static string f_CreatedBy = "CreatedBy";
        public static string f_CreatedAt = "CreatedAt";
        public static string f_LastUpdatedBy = "LastUpdatedBy";
        public static string f_LastUpdatedAt = "LastUpdatedAt";
        public static string f_Field1 = "Field1";
        public static string f_Field2 = "Field2";
        public static string f_Field3 = "Field3";
        public static string f_Field4 = "Field4";
        public static string f_RowState = "RowState";
        /// <summary>
        /// The field name spells iDENTIFIER, but the value matches
        /// UserConstants.URL_ADD_EXCHANGEIDENTIFIER exactly, so both fields name the same path.
        /// </summary>
        public static String SERVLET_NAME_ADD_EXCHANGEiDENTIFIER = "/UserManager/addExchangeIdentifier";
        /// <summary>
        /// The find path is not among the UserConstants paths; the delete path below is declared
        /// only here, not in UserConstants.
        /// </summary>
        public static String SERVLET_NAME_FIND_EXCHANGEIDENTIFIER = "/UserManager/findExchangeIdentifier";
        public static String SERVLET_NAME_DELETE_EXCHANGEiDENTIFIER = "/UserManager/deleteExchangeIdentifier";

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static String BRCODE_EMPTY = "Brcode empty";
        /// <summary>
        /// Each message key is the field name in sentence case: PINCODE_EMPTY becomes "Pincode
        /// empty".
        /// </summary>
        public static String MINIMUM_DIGIT_FOR_PROGRAM_CODE = "Minimum digit for program code";
        public static String MIN_VALUE_FOR_ZALVITRO_BROKER = "Min value for zalvitro broker";
        public static String NO_4_DIGIT_FOR_OTHER_EXC = "No 4 digit for other exc";
        public static String PINCODE_EMPTY = "Pincode empty";
        public static String PINCODE_MINIMUM_LENGTH = "Pincode minimum length";
        public static String PROGRAMCODE_EMPTY = "Programcode empty";
        public static String SELECT_BROKER_MESSAGE = "Select broker message";
        public static String SELECT_TRADER_MESSAGE = "Select trader message";
        public static String SELECT_VENDORCODE_MESSAGE = "Select vendorcode message";
        public static String VENDOR_NEEDS_PRG_CODE = "Vendor needs prg code";
    }
}
