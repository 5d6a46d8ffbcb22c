/*
 * Names the columns of a security group record and gives their number, 14, counted from Id through
 * RowState. The group's own columns are Name, ScId, Purpose and ForLimits; the rest are the audit,
 * spare and row-state columns that the other record classes here also name.
 */
using System;

namespace Constants
{
    public class SecurityGroupBean
    {
        public static String f_Id = "Id";
        public static String f_Name = "Name";
        public static String f_ScId = "ScId";
        public static String f_Purpose = "Purpose";
        public static String f_ForLimits = "ForLimits";
        public static String f_CreatedBy = "CreatedBy";
        public static String f_CreatedAt = "CreatedAt";
        public static String f_LastUpdatedBy = "LastUpdatedBy";
        public static String f_LastUpdatedAt = "LastUpdatedAt";
        public static String f_Field1 = "Field1";
        public static String f_Field2 = "Field2";
        public static String f_Field3 = "Field3";
        public static String f_Field4 = "Field4";
        public static String f_RowState = "RowState";
        
        public static int NUMBER_OF_SECURITYGROUP_PARAMETERS = 14;
    }
}
