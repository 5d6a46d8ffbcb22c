/*
 * Re-exposes user names from the SDK UserBean in the Constants namespace. It adds integer type and
 * status codes, a parameter count, two counts of codes and a display name that this class defines
 * itself. The string names are read from the SDK during type initialization, while the integer
 * codes never touch the SDK. The codes are plain ints rather than an enum, so any int, including
 * one outside the listed codes, can be passed where a code is expected.
 */
using System;

namespace Constants
{
    /// <summary>
    /// User column names from IxbeLix.SDKAlgo.Constants.UserBean, plus type and status codes
    /// defined here as literals. All members are public, writable and static.
    /// </summary>
    public class UserBean
    {
        public static string f_Id = IxbeLix.SDKAlgo.Constants.UserBean.f_Id;
        public static string f_BrokerId = IxbeLix.SDKAlgo.Constants.UserBean.f_BrokerId;
        public static string f_OwnerId = IxbeLix.SDKAlgo.Constants.UserBean.f_OwnerId;
        public static string f_LoginId = IxbeLix.SDKAlgo.Constants.UserBean.f_LoginId;
        public static string f_Status = IxbeLix.SDKAlgo.Constants.UserBean.f_Status;
        public static string f_Type = IxbeLix.SDKAlgo.Constants.UserBean.f_Type;
        /// <summary>
        /// f_Password, f_MobilePassword and f_TransactionPassword are only names read from the SDK;
        /// this class holds no password value.
        /// </summary>
        public static string f_Password = IxbeLix.SDKAlgo.Constants.UserBean.f_Password;
        public static string f_MobilePassword = IxbeLix.SDKAlgo.Constants.UserBean.f_MobilePassword;
        public static string f_TransactionPassword = IxbeLix.SDKAlgo.Constants.UserBean.f_TransactionPassword;
        public static string f_Flags = IxbeLix.SDKAlgo.Constants.UserBean.f_Flags;
        public static string f_Salutation = IxbeLix.SDKAlgo.Constants.UserBean.f_Salutation;
        public static string f_FirstName = IxbeLix.SDKAlgo.Constants.UserBean.f_FirstName;
        public static string f_MiddleName = IxbeLix.SDKAlgo.Constants.UserBean.f_MiddleName;
        public static string f_LastName = IxbeLix.SDKAlgo.Constants.UserBean.f_LastName;
        /// <summary>The member of a user item that the user lists show.</summary>
        public static string f_DisplayName = "DisplayName";
        public static string f_MobileDecimal = IxbeLix.SDKAlgo.Constants.UserBean.f_MobileDecimal;
        public static string f_Email = IxbeLix.SDKAlgo.Constants.UserBean.f_Email;
        public static string f_BackOfficeId = IxbeLix.SDKAlgo.Constants.UserBean.f_BackOfficeId;
        public static string f_CreatedBy = IxbeLix.SDKAlgo.Constants.UserBean.f_CreatedBy;
        public static string f_CreatedAt = IxbeLix.SDKAlgo.Constants.UserBean.f_CreatedAt;
        public static string f_LastUpdatedBy = IxbeLix.SDKAlgo.Constants.UserBean.f_LastUpdatedBy;
        public static string f_LastUpdatedAt = IxbeLix.SDKAlgo.Constants.UserBean.f_LastUpdatedAt;
        public static string f_Field1 = IxbeLix.SDKAlgo.Constants.UserBean.f_Field1;
        public static string f_Field2 = IxbeLix.SDKAlgo.Constants.UserBean.f_Field2;
        public static string f_Field3 = IxbeLix.SDKAlgo.Constants.UserBean.f_Field3;
        public static string f_Field4 = IxbeLix.SDKAlgo.Constants.UserBean.f_Field4;
        public static string f_RowState = IxbeLix.SDKAlgo.Constants.UserBean.f_RowState;
        public static string f_ProfileName = IxbeLix.SDKAlgo.Constants.UserBean.f_ProfileName;

        /// <summary>
        /// The literal 30 is set here by hand and is not computed from the names above.
        /// </summary>
        public static int NUMBER_OF_USER_PARAMETERS = 30;

        //Valid values for Status and Type

        public static int USER_TYPE_NORMAL = 1;
        /// <summary>
        /// Type codes run 1 to 4 and then 11 for USER_TYPE_PROFILE. The codes are therefore not
        /// contiguous, and the largest code is not NO_OF_USER_TYPES.
        /// </summary>
        public static int USER_TYPE_EMPLOYEE = 2;
        public static int USER_TYPE_ADMINISTRATOR = 3;
        public static int USER_TYPE_NRI = 4;
        public static int USER_TYPE_PROFILE = 11;

        /// <summary>
        /// Five equals the number of USER_TYPE_ fields listed, not the largest type code.
        /// </summary>
        public static int NO_OF_USER_TYPES = 5;


        /// <summary>
        /// Status codes run 1 to 3 and form a set separate from the type codes, so the value 1
        /// means Normal as a type and Active as a status.
        /// </summary>
        public static int USER_Status_Active = 1;
        public static int USER_Status_InActive = 2;
        public static int USER_Status_Suspended = 3;


        /// <summary>
        /// A literal set here, independent of the status fields above.
        /// </summary>
        public static int NO_OF_USER_STATUS = 4;

        /// <summary>
        /// The four product preference names come last but initialize like the rest, since no
        /// initializer here reads another member.
        /// </summary>
        public static string f_MarginProductPref = IxbeLix.SDKAlgo.Constants.UserBean.f_MarginProductPref;
        public static string f_DeliveryProductPref = IxbeLix.SDKAlgo.Constants.UserBean.f_DeliveryProductPref;
        public static string f_MTFProductPref = IxbeLix.SDKAlgo.Constants.UserBean.f_MTFProductPref;
        public static string f_PTSTProductPref = IxbeLix.SDKAlgo.Constants.UserBean.f_PTSTProductPref;
    }
}
