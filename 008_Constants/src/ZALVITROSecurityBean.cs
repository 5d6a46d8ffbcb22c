/*
 * Lists the attribute names for ZALVITRO security records, including f_ScId, f_ScripCode and
 * f_GroupName, as strings copied from ContantsStrings, with a hand-set count of 11 and one request
 * name.
 */
namespace Constants
{
    using System;

    public class ZALVITROSecurityBean
    {
        public ZALVITROSecurityBean() { }

        public static String f_Id = ContantsStrings.f_Id;
        public static String f_ScId = ContantsStrings.f_ScId;
        public static String f_ScripCode = ContantsStrings.f_ScripCode;
        public static String f_CreatedBy = ContantsStrings.f_CreatedBy;
        public static String f_CreatedAt = ContantsStrings.f_CreatedAt;
        public static String f_LastUpdatedBy = ContantsStrings.f_LastUpdatedBy;
        public static String f_LastUpdatedAt = ContantsStrings.f_LastUpdatedAt;
        public static String f_GroupName = ContantsStrings.f_GroupName;
        public static String f_Field1 = ContantsStrings.f_Field1;
        public static String f_Field2 = ContantsStrings.f_Field2;
        public static String f_Field3 = ContantsStrings.f_Field3;
        public static String f_Field4 = ContantsStrings.f_Field4;
        public static String f_RowState = ContantsStrings.f_RowState;

        /// <summary>
        /// 11 is typed in, not derived from the names above, so adding a name leaves it unchanged.
        /// </summary>
        public static int NUMBER_OF_BSESECURITY_PARAMETERS = 11;
        public static String SERVLET_NAME_MAP_ZALVITRO_SECURITY = ContantsStrings.SERVLET_NAME_MAP_ZALVITRO_SECURITY;

    }
}
