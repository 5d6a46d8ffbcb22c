/*
 * Publishes the key strings for a security record as public static fields of NSESecurityBean, each
 * set by a call on a.b during type initialization, together with a count of those fields. The
 * class has no instance members and no methods; code reads the fields directly by name. Because
 * the fields are mutable statics, a reassignment anywhere changes the value for every reader in
 * the process.
 */
using System;

namespace Constants
{
    public class NSESecurityBean
    {


    /// <summary>
    /// The fields from f_Id to f_RowState form one unbroken run of sixty, and
    /// NUMBER_OF_NSESECURITY_PARAMETERS counts that run. If any call on a.b throws while the class
    /// is first initialized, the class cannot be used at all afterwards.
    /// </summary>
    public static String f_Id = a.b.묑묨();
    public static String f_TimeStamp1 = a.b.뭑뭍();
    public static String f_Token = a.b.뭑묡();
    public static String f_Symbol = a.b.뭑뭋();
    public static String f_Series = a.b.뭑뫾();
    public static String f_InstrumentType = a.b.뭑묬();
    public static String f_PermittedToTrade = a.b.뭑문();
    public static String f_IssuedCapital = a.b.뭑묌();
    public static String f_WarningPercent = a.b.뭑뫹();
    public static String f_FreezePercent = a.b.뭑묋();
    public static String f_CreditRating = a.b.뭑묾();
    public static String f_NormalEligibility = a.b.뭑묔();
    public static String f_NormalStatus = a.b.뭑묁();
    public static String f_OddLotEligibility = a.b.뭑묒();
    public static String f_OddLotStatus = a.b.뭑뭙();
    public static String f_SpotEligibility = a.b.뭑뭖();
    public static String f_SpotStatus = a.b.뭑뭁();
    public static String f_AuctionEligibility = a.b.뭑뭤();
    public static String f_AuctionStatus = a.b.뭑뭔();
    public static String f_IssueRate = a.b.뭑묓();
    public static String f_IssueStartDate = a.b.뭑뭭();
    public static String f_NseInterestPayment = a.b.뭑묖();
    public static String f_IssueMaturityDate = a.b.뭑뭜();
    public static String f_BoardLotQuantity = a.b.뭑묅();
    public static String f_TickSize = a.b.뭑뭉();
    public static String f_Name = a.b.뭑뭪();
    public static String f_ListingDate = a.b.뭑묃();
    public static String f_ExpulsionDate = a.b.뭑묱();
    public static String f_ReAdmissionDate = a.b.뭑뭱();
    public static String f_RecordDate = a.b.뭑뭬();
    public static String f_ExpiryDate = a.b.뭑뭦();
    public static String f_NoDeliveryStartDate = a.b.뭑뭃();
    public static String f_NoDeliveryEndDate = a.b.뭑묟();
    public static String f_EligibilityIndicators = a.b.뭑뭏();
    public static String f_BookClosureStartDate = a.b.뭑묂();
    public static String f_BookClosureEndDate = a.b.뭑뭲();
    public static String f_Purpose = a.b.뭑뫿();
    public static String f_LocalUpdateTime = a.b.뭑뭈();
    public static String f_DeleteFlag = a.b.뭑묧();
    public static String f_Remarks = a.b.뭑무();
    public static String f_ParticipateInIndex = a.b.뭑묷();
    public static String f_Aon = a.b.뭑뭕();
    public static String f_MinimumFill = a.b.뭑묭();
    public static String f_Dividend = a.b.뭑뫽();
    public static String f_Rights = a.b.뫼묈();
    public static String f_Bonus = a.b.뫼뭌();
    public static String f_Interest = a.b.뫼묹();
    public static String f_Agm = a.b.뫼뭣();
    public static String f_Egm = a.b.뫼뭟();
    public static String f_FaceValue = a.b.뫼뭩();
    public static String f_ScId = a.b.뫼묙();
    public static String f_CreatedBy = a.b.뫼묖();
    public static String f_CreatedAt = a.b.뫼뭯();
    public static String f_LastUpdatedBy = a.b.뫼뭳();
    public static String f_LastUpdatedAt = a.b.뫼묩();
    public static String f_Field1 = a.b.뫼뭆();
    public static String f_Field2 = a.b.뫼묍();
    public static String f_Field3 = a.b.뫼뭇();
    public static String f_Field4 = a.b.뫼묑();
    public static String f_RowState = a.b.뫼뭑();

    /// <summary>
    /// A literal kept in step with the field run above by hand: 60 fields, 60 here. Adding or
    /// removing a field without changing this number leaves the two out of step.
    /// </summary>
    public static int NUMBER_OF_NSESECURITY_PARAMETERS = 60;

}
}
