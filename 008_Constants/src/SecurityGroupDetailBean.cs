using System;

namespace Constants
{
    /// <summary>
    /// Holds the detail rows linking a group (SgId) to ScId, along with the group servlet routes.
    /// The count of 12 matches the field names.
    /// </summary>
    public class SecurityGroupDetailBean
    {
        /// <summary>
        /// These routes use the SERVLET_ prefix and plural detail names. They are separate strings
        /// from the URL_ routes in SecuritiesConstants.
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

        public static int NUMBER_OF_SECURITYGROUPDETAIL_PARAMETERS = 12;
    }

   
}
