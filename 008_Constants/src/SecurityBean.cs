/*
 * Names the columns of a security record as static strings, each equal to its member name without
 * the f_ prefix, and gives how many such columns there are.
 */
using System;

namespace Constants
{
    /// <summary>
    /// Holds the column and field names of a security record, NUMBER_OF_SECURITY_PARAMETERS of them.
    /// </summary>
    public class SecurityBean
    {
        public static String f_Id = "Id";
        public static String f_Symbol = "Symbol";
        public static String f_Series = "Series";
        public static String f_CompanyName = "CompanyName";
        public static String f_CorporateAction = "CorporateAction";
        public static String f_CaStartDate = "CaStartDate";
        public static String f_CaEndDate = "CaEndDate";
        public static String f_BuyBack = "BuyBack";
        public static String f_Permissions = "Permissions";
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
        /// The count 18 covers the f_ members from Id through RowState. SecurityConstants holds its
        /// own NUMBER_OF_SECURITY_PARAMETERS, also 18, which does not follow a change made here.
        /// </summary>
        public static int NUMBER_OF_SECURITY_PARAMETERS = 18;
    }
}
