/*
 * Holds the column names of a market watch field record as mutable static strings, with a record
 * name and a fixed parameter count.
 */
using System;

namespace Constants
{
    public class MarketWatchFieldBean
    {
        public static String MARKETWATCHFIELD = "MarketWatchField";
        public static String f_Id = "Id";
        public static String f_MwId = "MwId";
        /// <summary>
        /// f_FieldId holds "FieldName", so code that uses this member reads and writes the
        /// FieldName key.
        /// </summary>
        public static String f_FieldId = "FieldName";
        public static String f_LegId = "LegId";
        public static String f_FMId = "FMId";
        public static String f_SortSequence = "SortSequence";
        public static String f_SortOrder = "SortOrder";
        public static String f_Position = "Position";
        public static String f_CreatedBy = "CreatedBy";
        public static String f_CreatedAt = "CreatedAt";
        public static String f_LastUpdatedBy = "LastUpdatedBy";
        public static String f_LastUpdatedAt = "LastUpdatedAt";
        public static String f_Field1 = "Field1";
        public static String f_Field2 = "Field2";
        public static String f_Field3 = "Field3";
        public static String f_Field4 = "Field4";
        public static String f_RowState = "RowState";
        /// <summary>
        /// This is a literal set by hand, not counted from the f_ members above. Adding a member
        /// leaves it at 16 until edited.
        /// </summary>
        public static int NUMBER_OF_MARKETWATCHFIELD_PARAMETERS = 16;
    }
}
