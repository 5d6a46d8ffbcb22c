/*
 * Gathers the field names and request names used for contract margin definitions, each a public
 * static string copied from the matching member of ContantsStrings when the class is first used,
 * plus a parameter count set by hand. Nothing here computes; callers read the fields through the
 * type. A new value in ContantsStrings therefore reaches every class that copies it. Two classes
 * that copy the same member, such as f_Id, hold equal strings.
 */
namespace Constants
{
    using System;
    /// <summary>
    /// This Class contains constants used for Contract Margin Definition.
    /// </summary>
    public class ContractMarginBean
    {
        /// <summary>
        /// The constructor does nothing: every member is static, so no instance is needed to read
        /// any of them.
        /// </summary>
        public ContractMarginBean()
        {
        }

        ///Contract Margin Definition filters
        public static String f_Id = ContantsStrings.f_Id;
        public static String f_UsId = ContantsStrings.f_UsId;
        public static String f_PfId = ContantsStrings.f_PfId;
        public static String f_ExId = ContantsStrings.f_ExId;
        public static String f_SegmentId = ContantsStrings.f_SegmentId;
        public static String f_SgId = ContantsStrings.f_SgId;
        public static String f_CnId = ContantsStrings.f_CnId;
        public static String f_InstrumentName = ContantsStrings.f_InstrumentName;
        public static String f_Symbol = ContantsStrings.f_Symbol;
        public static String f_Series = ContantsStrings.f_Series;
        public static String f_ExpiryDate = ContantsStrings.f_ExpiryDate;
        public static String f_StrikePrice = ContantsStrings.f_StrikePrice;
        public static String f_OptionType = ContantsStrings.f_OptionType;
        public static String f_Group = ContantsStrings.f_Group;
        public static String f_MarginType = ContantsStrings.f_MarginType;
        public static String f_Value = ContantsStrings.f_Value;
        public static String f_SpecialMarginType = ContantsStrings.f_SpecialMarginType;
        public static String f_SpecialValue = ContantsStrings.f_SpecialValue;
        public static String f_LienMarginType = ContantsStrings.f_LienMarginType;
        public static String f_LienValue = ContantsStrings.f_LienValue;
        public static String f_CreatedAt = ContantsStrings.f_CreatedAt;
        public static String f_CreatedBy = ContantsStrings.f_CreatedBy;
        public static String f_LastUpdatedAt = ContantsStrings.f_LastUpdatedAt;
        public static String f_LastUpdatedBy = ContantsStrings.f_LastUpdatedBy;
        public static String f_Field1 = ContantsStrings.f_Field1;
        public static String f_Field2 = ContantsStrings.f_Field2;
        public static String f_Field3 = ContantsStrings.f_Field3;
        public static String f_Field4 = ContantsStrings.f_Field4;
        public static String f_RowState = ContantsStrings.f_RowState;
        public static string f_Market = ContantsStrings.f_Market;

        /// <summary>
        /// Declaring service names for ContractMarginDefinition.
        /// </summary>
        public static int NUMBER_OF_CONTRACTMARGIN_PARAMETERS = 29;

        /// <summary>
        /// The five request names follow. Like the fields, each is read from ContantsStrings. The
        /// parameter count above is a literal, not derived from the fields, so adding or removing a
        /// name leaves it unchanged. Today 29 equals the names f_Id through f_RowState, and
        /// f_Market falls outside that run.
        /// </summary>
        public static string SERVLET_NAME_ADD_CONTRACT_MARGIN = ContantsStrings.SERVLET_NAME_ADD_CONTRACT_MARGIN;

        public static string SERVLET_NAME_EDIT_CONTRACT_MARGIN = ContantsStrings.SERVLET_NAME_EDIT_CONTRACT_MARGIN;

        public static string SERVLET_NAME_PREEDIT_CONTRACT_MARGIN = ContantsStrings.SERVLET_NAME_PREEDIT_CONTRACT_MARGIN;

        public static string SERVLET_NAME_LIST_CONTRACT_MARGIN = ContantsStrings.SERVLET_NAME_LIST_CONTRACT_MARGIN;

        /// <summary>
        /// As with the other members, this value is fixed when the class initialises. Assigning a
        /// new value to this public static field changes it for every reader in the process, but
        /// not in ContantsStrings.
        /// </summary>
        public static string SERVLET_NAME_DELETE_CONTRACT_MARGIN = ContantsStrings.SERVLET_NAME_DELETE_CONTRACT_MARGIN;

    }
}
