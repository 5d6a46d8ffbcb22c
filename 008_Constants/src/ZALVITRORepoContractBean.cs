/*
 * Collects the attribute names for repo contract records, each copied from ContantsStrings when
 * the class is first used. They cover basket, tenure, issuer, lot sizes, trading window dates and
 * times, price bands and status. The class also holds a hand-set count of 38 and two request
 * names, one for searching contracts and one for reading a single repo contract.
 */
namespace Constants
{
    using System;

    /// <summary>
    /// No instance state is kept; every member is read through the type name.
    /// </summary>
    public class ZALVITRORepoContractBean
    {
        public ZALVITRORepoContractBean() { }

        public static String f_Id = ContantsStrings.f_Id;
        public static String f_Token = ContantsStrings.f_Token;
        public static String f_Symbol = ContantsStrings.f_Symbol;
        public static String f_BasketId = ContantsStrings.f_BasketId;
        public static String f_Transferable = ContantsStrings.f_Transferable;
        public static String f_RepoTenure = ContantsStrings.f_RepoTenure;
        public static String f_IssuerType = ContantsStrings.f_IssuerType;
        public static String f_TickSize = ContantsStrings.f_TickSize;
        public static String f_MarketLot = ContantsStrings.f_MarketLot;
        public static String f_MultiplierLotSize = ContantsStrings.f_MultiplierLotSize;
        public static String f_MaxOrderSize = ContantsStrings.f_MaxOrderSize;
        public static String f_SettlementType = ContantsStrings.f_SettlementType;
        /// <summary>
        /// The trading window's start and end are split into date and time keys, four names in all,
        /// each from its own source member.
        /// </summary>
        public static String f_StartDate = ContantsStrings.f_StartDate;
        public static String f_StartTime = ContantsStrings.f_StartTime;
        public static String f_DecimalLocator = ContantsStrings.f_DecimalLocator;
        public static String f_EndDate = ContantsStrings.f_EndDate;
        public static String f_EndTime = ContantsStrings.f_EndTime;
        public static String f_MaturityDate = ContantsStrings.f_MaturityDate;
        /// <summary>
        /// f_UpperPriceBand and f_LowerPriceBand are separate keys, so a price band is stored as
        /// two values.
        /// </summary>
        public static String f_UpperPriceBand = ContantsStrings.f_UpperPriceBand;
        public static String f_LowerPriceBand = ContantsStrings.f_LowerPriceBand;
        public static String f_GroupId = ContantsStrings.f_GroupId;
        public static String f_ProductId = ContantsStrings.f_ProductId;
        public static String f_PartitionId = ContantsStrings.f_PartitionId;
        public static String f_TradingStatus = ContantsStrings.f_TradingStatus;
        public static String f_SecurityType = ContantsStrings.f_SecurityType;
        public static String f_Field1 = ContantsStrings.f_Field1;
        public static String f_Field2 = ContantsStrings.f_Field2;
        public static String f_Field3 = ContantsStrings.f_Field3;
        public static String f_Field4 = ContantsStrings.f_Field4;
        public static String f_Field5 = ContantsStrings.f_Field5;
        public static String f_CreatedAt = ContantsStrings.f_CreatedAt;
        public static String f_LastUpdatedBy = ContantsStrings.f_LastUpdatedBy;
        public static String f_LastUpdatedAt = ContantsStrings.f_LastUpdatedAt;
        public static String f_RowState = ContantsStrings.f_RowState;

        /// <summary>
        /// The count 38 is a literal. It is not computed from the names above, so editing the list
        /// does not change it.
        /// </summary>
        public static int NUMBER_OF_PARAMETERS = 38;
        public static String SERVLET_NAME_ZALVITRO_CONTRACTS_SEARCH = ContantsStrings.SERVLET_NAME_ZALVITRO_CONTRACTS_SEARCH;
        public static String SERVLET_NAME_GET_ZALVITRO_REPO_CONTRACT = ContantsStrings.SERVLET_NAME_GET_ZALVITRO_REPO_CONTRACT;

    }
}
