/*
 * Holds the keys of a role-action record, their count and the role request names as public static
 * fields.
 */
namespace Constants
{
    public class RoleActionBean
    {

	/// <summary>
	/// RoleActionBean constructor.
	/// </summary>
	public RoleActionBean()
	{
	}
	public static string f_Id = "id";	
	public static string f_RoId = "roid";
	public static string f_AcId = "acid";
	public static string f_Grant = "grant";
	public static string f_CreatedAt = "createdat";
	public static string f_CreatedBy = "createdby";
	public static string f_LastUpdatedAt = "lastupdatedat";
	public static string f_LastUpdatedBy = "lastupdatedby";
	public static string f_Field1 = "field1";
	public static string f_Field2 = "field2";
	public static string f_Field3 = "field3";
	public static string f_Field4 = "field4";
	public static string f_RowState = "rowstate";

	/// <summary>
	/// This equals the thirteen keys listed above, but as a literal it does not follow them if one
	/// is added or removed.
	/// </summary>
	public static int NUMBER_OF_ROLEACTION_PARAMETERS = 13;

	/// <summary>
	/// SERVLET_ADD_ROLE and SERVLET_GET_ROLE_DETAILS repeat RoleBean's fields of the same names,
	/// with the same values.
	/// </summary>
	public static string SERVLET_GETROLESACTIONS = "getRolesActions";
	public static string SERVLET_GET_ROLE_DETAILS = "roledetails";
	public static string SERVLET_ADD_ROLE = "addrole";
	public static string SERVLET_EDIT_ROLE = "editrole";
	public static string SERVLET_DELETE_ROLE = "deleterole";
    }
}
