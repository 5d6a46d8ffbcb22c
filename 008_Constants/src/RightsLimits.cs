namespace Constants
{
    public class RightsLimits
    {
	public RightsLimits()
	{
	}
	
	/// <summary>
	/// Parameter count for rights limits, kept separately from the count in RightLimitBean and not
	/// derived from any field list.
	/// </summary>
	public static int NUMBER_OF_RIGHTSLIMITS_PARAMETERS = 37;

        /// <summary>
        /// Request names for rights-limit pages; the pre-edit name begins with "EditPre", not
        /// "PreEdit".
        /// </summary>
        public static string SERVLET_NAME_ADD_RIGHTSLIMITS = "AddRightsLimits";
        public static string SERVLET_NAME_EDIT_RIGHTSLIMITS = "EditRightsLimits";
        public static string SERVLET_NAME_PREEDIT_RIGHTSLIMITS = "EditPreRightsLimits";
        public static string SERVLET_NAME_DELETE_RIGHTSLIMITS = "DeleteRightsLimits";

	public static string RLID = "id";
        public static string RL_PERMISSIONS = "permissions";
	
    }
}
