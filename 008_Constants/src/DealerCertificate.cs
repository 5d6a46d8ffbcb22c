/*
 * Lists the column names for dealer certificate records, each copied from ContantsStrings when the
 * class initialises, together with a count of 13 that matches the thirteen names f_Id through
 * f_ROWSTATE.
 */
namespace Constants
{
    using System;

    public class DealerCertificate
    {
        public DealerCertificate() { }

        public static String f_Id = ContantsStrings.f_Id;
        public static String f_Usid = ContantsStrings.f_Usid;
        public static String f_Exchange = ContantsStrings.f_Exchange;
        public static String f_Market = ContantsStrings.f_Market;
        public static String f_CerttificateNo = ContantsStrings.f_CerttificateNo;
        public static String f_CertificateExpiryDate = ContantsStrings.f_CertificateExpiryDate;
        public static String f_NoOFDaysForExpiryWarning = ContantsStrings.f_NoOFDaysForExpiryWarning;
        public static String f_TradingRightBlock = ContantsStrings.f_TradingRightBlock;
        public static String f_CreatedBy = ContantsStrings.f_CreatedBy;
        public static String f_CreatedAt = ContantsStrings.f_CreatedAt;
        public static String f_LastUpdatedBy = ContantsStrings.f_LastUpdatedBy;
        public static String f_LastUpdatedAt = ContantsStrings.f_LastUpdatedAt;
        /// <summary>
        /// f_ROWSTATE reads ContantsStrings.f_RowState, so despite its upper-case name it equals
        /// the f_RowState of the other classes.
        /// </summary>
        public static String f_ROWSTATE = ContantsStrings.f_RowState;

        public static int NUMBER_OF_TRADINGRIGHTS_PARAMETERS = 13;

    }
}
