/*
 * Holds the column names of a market watch record as mutable static strings, plus a fixed
 * parameter count and three integer type codes.
 */
using System;

namespace Constants
{
    public class MarketWatchBean
    {
        public static String f_Id = "Id";
        public static String f_UsId = "UsId";
        public static String f_Name = "Name";
        /// <summary>
        /// f_SegmentId holds "MarketId", not a segment-named value. It names the same key string as
        /// MarginPositionBean.f_MarketId.
        /// </summary>
        public static String f_SegmentId = "MarketId";
        public static String f_Format = "Format";
        public static String f_NoOfLegs = "NoOfLegs";
        public static String f_CreatedBy = "CreatedBy";
        public static String f_CreatedAt = "CreatedAt";
        public static String f_LastUpdatedBy = "LastUpdatedBy";
        public static String f_LastUpdatedAt = "LastUpdatedAt";
        public static String f_Field1 = "Field1";
        public static String f_Field2 = "Field2";
        public static String f_Field3 = "Field3";
        public static String f_Field4 = "Field4";
        public static String f_RowState = "RowState";
        public static String f_Type = "Type";
        public static String f_Admin = "Admin";
        public static String f_SortType = "SortType";
        public static String f_SortOrder = "SortOrder";
        public static String f_SortFrequency = "SortFrequency";
        /// <summary>
        /// This is a literal set by hand, not counted from the f_ members above. It changes only
        /// when edited.
        /// </summary>
        public static int NUMBER_OF_MARKETWATCH_PARAMETERS = 19;
        /// <summary>
        /// USER_DEFINED, INDEX and INDUSTRIAL are the distinct codes 1, 2 and 3. Any comparison
        /// against them depends on these exact numbers.
        /// </summary>
        public static int USER_DEFINED = 1;
        public static int INDEX = 2;
        public static int INDUSTRIAL = 3;
    }
}
