namespace Constants
{
	/// <summary>
	/// ScreenBean -  Bean for Screens
	/// </summary>
	public class ScreenBean
	{

		/// <summary>
		/// ScreenBean constructor.
		/// </summary>
		public ScreenBean()
		{
		}

		/// <summary>
		/// Field keys for a screen record; tables and whereclause hold parts of the query that the
		/// screen uses.
		/// </summary>
		public static string f_Id = "id";
		public static string f_Name = "name";
		public static string f_Type = "type";
		public static string f_Tables = "tables";
		public static string f_WhereClause = "whereclause";
		public static string f_CreatedBy = "createdby";
		public static string f_CreatedAt = "createdat";
		public static string f_LastUpdatedBy = "lastupdatedby";
		public static string f_LastUpdatedAt = "lastupdatedat";
		public static string f_Field1 = "field1";
		public static string f_Field2 = "field2";
		public static string f_Field3 = "field3";
		public static string f_Field4 = "field4";
		public static string f_RowState = "rowstate";
		public static string f_DisplayType = "displaytype";

		/// <summary>
		/// There are 15 f_ keys above, and this count must match them.
		/// </summary>
		public static int NUMBER_OF_SCREEN_PARAMETERS = 15;

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static string FLAG_DELETE = "D";
    }
}
