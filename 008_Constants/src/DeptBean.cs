/*
 * Holds thirty-three attribute names for DeptBean records, each a public static string copied from
 * ContantsStrings when the class is first used. They cover identity, issue terms, interest-payment
 * dates, expiry, status, shut period, call and put dates, and four rating columns. The class has
 * no instance state, so callers read every name through the type.
 */
namespace Constants
{
    using System;

    public class DeptBean
    {
        public DeptBean() { }

        public static String f_Id = ContantsStrings.f_Id;
        /// <summary>
        /// f_Token, f_ISIN and f_Symbol are three separate keys copied from three source members,
        /// so a record can carry all three side by side.
        /// </summary>
        public static String f_Token = ContantsStrings.f_Token;
        public static String f_Segment = ContantsStrings.f_Segment;
        public static String f_SettlementType = ContantsStrings.f_SettlementType;
        public static String f_ListingCategory = ContantsStrings.f_ListingCategory;
        public static String f_Standard = ContantsStrings.f_Standard;
        public static String f_Bond_Category = ContantsStrings.f_Bond_Category;
        public static String f_GSecType = ContantsStrings.f_GSecType;
        public static String f_ISIN = ContantsStrings.f_ISIN;
        public static String f_Symbol = ContantsStrings.f_Symbol;
        public static String f_FaceValue = ContantsStrings.f_FaceValue;
        public static String f_IssueDate = ContantsStrings.f_IssueDate;
        public static String f_Coupon = ContantsStrings.f_Coupon;
        public static String f_IPPeriod = ContantsStrings.f_IPPeriod;
        public static String f_IPDuration = ContantsStrings.f_IPDuration;
        /// <summary>
        /// The interest-payment names f_IPPeriod through f_IPNextIPDate come from four source
        /// members. f_AccruedIntrest follows them and is spelled as in ContantsStrings, so it must
        /// be referenced with that spelling.
        /// </summary>
        public static String f_IPPrevIPDate = ContantsStrings.f_IPPrevIPDate;
        public static String f_IPNextIPDate = ContantsStrings.f_IPNextIPDate;
        public static String f_AccruedIntrest = ContantsStrings.f_AccruedIntrest;
        public static String f_LastTradeingDate = ContantsStrings.f_LastTradeingDate;
        /// <summary>
        /// The three expiry names, f_ExpiryDate, f_DisplayExpiryDate and f_LongExpiryDate, copy
        /// three separate source members and so are distinct keys.
        /// </summary>
        public static String f_ExpiryDate = ContantsStrings.f_ExpiryDate;
        public static String f_DisplayExpiryDate = ContantsStrings.f_DisplayExpiryDate;
        public static String f_LongExpiryDate = ContantsStrings.f_LongExpiryDate;
        public static String f_TickSize = ContantsStrings.f_TickSize;
        public static String f_Status = ContantsStrings.f_Status;
        public static String f_ShutPeriodStartDate = ContantsStrings.f_ShutPeriodStartDate;
        public static String f_ShutPeriodEndDate = ContantsStrings.f_ShutPeriodEndDate;
        public static String f_RecordDate = ContantsStrings.f_RecordDate;
        public static String f_FirstCallDate = ContantsStrings.f_FirstCallDate;
        public static String f_FirstPutDate = ContantsStrings.f_FirstPutDate;
        /// <summary>
        /// The four rating names end the class, and each copies its own source member.
        /// </summary>
        public static String f_CrisilRating = ContantsStrings.f_CrisilRating;
        public static String f_CareRating = ContantsStrings.f_CareRating;
        public static String f_IcraRating = ContantsStrings.f_IcraRating;
        public static String f_FitchRating = ContantsStrings.f_FitchRating;
    }
}
