/*
 * Publishes twelve field key strings for a profile record, a count of 12 and five servlet names,
 * all as public static fields of ProfileBean set by calls on a.b during type initialization.
 */
using System;

namespace Constants
{
    public class ProfileBean
    {
        public static String f_Id = a.b.묘묈();
        public static String f_Name = a.b.묘뭌();
        public static String f_Description = a.b.묘묹();
        public static String f_CreatedAt = a.b.묘뭣();
        public static String f_CreatedBy = a.b.묘뭟();
        public static String f_LastUpdatedAt = a.b.묘뭩();
        public static String f_LastUpdatedBy = a.b.묘묙();
        public static String f_Field1 = a.b.묘묖();
        public static String f_Field2 = a.b.묘뭯();
        public static String f_Field3 = a.b.묘뭳();
        public static String f_Field4 = a.b.묘묩();
        public static String f_RowState = a.b.묘뭆();

        /// <summary>
        /// Counts the fields f_Id through f_RowState. It is a literal, so it must be edited
        /// together with them.
        /// </summary>
        public static int NUMBER_OF_PROFILE_PARAMETERS = 12;

        public static String SERVLET_SEARCH_PROFILE = a.b.묘묍();
        public static String SERVLET_GET_PROFILEDETAILS = a.b.묘뭇();
        public static String SERVLET_ADD_PROFILE = a.b.묘묑();
        public static String SERVLET_EDIT_PROFILE = a.b.묘뭑();
        public static String SERVLET_DELETE_PROFILE = a.b.묘뫼();


    }
}
