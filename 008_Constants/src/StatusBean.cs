/*
 * Names the list and edit actions and the columns of a status record held per exchange and
 * segment, with 13 as the column count from Id through RowState. The segment column here is
 * ExSegmentId, not the SegmentId used by the price records.
 */
using System;

namespace Constants
{
    public class StatusBean
    {
        public static String SERVLET_LIST_STATUS = "listStatus";
        public static String SERVLET_EDIT_STATUS = "editStatus";

        public static String f_Id = "Id";
        public static String f_ExId = "ExId";
        public static String f_ExSegmentId = "ExSegmentId";
        public static String f_Status = "Status";
        public static String f_CreatedBy = "CreatedBy";
        public static String f_CreatedAt = "CreatedAt";
        public static String f_LastUpdatedBy = "LastUpdatedBy";
        public static String f_LastUpdatedAt = "LastUpdatedAt";
        public static String f_Field1 = "Field1";
        public static String f_Field2 = "Field2";
        public static String f_Field3 = "Field3";
        public static String f_Field4 = "Field4";
        public static String f_RowState = "RowState";
       
        public static int NUMBER_OF_STATUS_PARAMETERS = 13;
    }
}
