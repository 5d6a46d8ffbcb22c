/*
 * Holds public static strings, each set by a static initializer when the class is first used, plus
 * a count that matches them.
 */
namespace Constants
{
    public class IPAddressBean
    {
        public static string f_Id = a.b.뭯묦();
        public static string f_BrId = a.b.뭯묏();
        public static string f_UsId = a.b.뭯묉();

        public static string f_AddressFrom = a.b.뭯묠();
        public static string f_AddressTo = a.b.뭯뫻();
        public static string f_Allow = a.b.뭯뭍();

        // Created And Updated Details
        public static string f_CreatedBy = a.b.뭯묡();
        public static string f_CreatedAt = a.b.뭯뭋();
        public static string f_LastUpdatedBy = a.b.뭯뫾();
        public static string f_LastUpdatedAt = a.b.뭯묬();

        // Additional Fields
        public static string f_Field1 = a.b.뭯문();
        public static string f_Field2 = a.b.뭯묌();
        public static string f_Field3 = a.b.뭯뫹();
        public static string f_Field4 = a.b.뭯묋();

        public static string f_RowState = a.b.뭯묾();

        /// <summary>
        /// Equals the fifteen string fields above (3 identifiers, 3 address fields, 4 audit fields,
        /// 4 extra fields and 1 row state), so adding or removing a field means updating this
        /// value.
        /// </summary>
        public static int NUMBER_OF_IPADDRESS_PARAMETERS = 15;

    }
}
