/*
 * Holds the keys of a role record, their count and three role request names as public static
 * fields, with no per-instance data.
 */
namespace Constants
{
    public class RoleBean
    {
	/// <summary>
	/// RoleBean constructor.
	/// </summary>
	public RoleBean()
	{
	}

	public static string f_Id = "id";
	public static string f_Name = "name"; 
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
	/// This matches the eleven keys above, but it is a literal, so it has to be changed by hand
	/// along with them.
	/// </summary>
	public static int NUMBER_OF_ROLE_PARAMETERS = 11;

	public static string SERVLET_ADD_ROLE = "addrole";
	public static string SERVLET_GET_ROLE_DETAILS = "roledetails";
	public static string SERVLET_LIST_ROLES = "roles";
    }
}
