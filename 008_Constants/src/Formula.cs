namespace Constants
{
    using System;

    /** To define the Formula Class */
    public class Formula
    {
        public Formula() { }

        public static string f_Id = ContantsStrings.f_Id;
        public static string f_UsBackOfficeid = ContantsStrings.f_UsBackOfficeid;
        public static string f_Name = ContantsStrings.f_Name;
        public static string f_FormuLa = ContantsStrings.f_FormuLa;
        public static string f_NoofleGs = ContantsStrings.f_NoofleGs;
        public static string f_CreatedBy = ContantsStrings.f_CreatedBy;
        public static string f_CreatedAt = ContantsStrings.f_CreatedAt;
        public static string f_LastUpdatedBy = ContantsStrings.f_LastUpdatedBy;
        public static string f_LastUpdatedAt = ContantsStrings.f_LastUpdatedAt;
        public static string f_Field1 = ContantsStrings.f_Field1;
        public static string f_Field2 = ContantsStrings.f_Field2;
        public static string f_Field3 = ContantsStrings.f_Field3;
        public static string f_Field4 = ContantsStrings.f_Field4;
        public static string f_RowState = ContantsStrings.f_RowState;

        /* This enumeration defines the sequence in which the attributes from
           the result of the prefind procedure should be taken in order to store
           it in a hash table */

        public enum FORMULA_PRE_EDIT_SEQUENCE : int
        {
            FMID = 0,
            FMUSID = 1,
            FMName = 2,
            FMFormula = 3,
            FMNoOfLegs = 4,
            FMCreatedBy = 5,
            FMCreatedAt = 6,
            FMLastUpdatedBy = 7,
            FMLastUpdatedAt = 8,
            FMFIELD1 = 9,
            FMFIELD2 = 10,
            FMFIELD3 = 11,
            FMFIELD4 = 12,
            FMROWSTATE = 13,
            FMUSBACKOFFICEID
        } ;

        /// <summary>
        /// Names, codes and texts that the screens read from this class.
        /// </summary>
        public static string TABLE_Name = "TABLE_Name";
    }
}
