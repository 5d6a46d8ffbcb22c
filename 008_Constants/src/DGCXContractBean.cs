/*
 * Holds the field names for DGCX contract records, each a public static string copied from the
 * same-named member of ContantsStrings. It also holds a parameter count typed in by hand and two
 * request names, one for searching contracts and one for fetching a single contract's details. The
 * values are read when the class is first touched. Names shared with other classes in this
 * namespace, such as f_ExpiryDate or f_Token, copy the same source member and so compare equal
 * across classes.
 */
namespace Constants
{
    using System;

    /// <summary>
    /// The type keeps no instance state; the empty constructor only allows an instance to be
    /// created, while every member is reached through the class name.
    /// </summary>
    public class DGCXContractBean
    {
        public DGCXContractBean() { }

        public static String f_Id = ContantsStrings.f_Id;
        public static String f_SequenceId = ContantsStrings.f_SequenceId;
        public static String f_InstrumentName = ContantsStrings.f_InstrumentName;
        public static String f_InstrumentId = ContantsStrings.f_InstrumentId;
        public static String f_Token = ContantsStrings.f_Token;
        public static String f_UnderlyingAsset = ContantsStrings.f_UnderlyingAsset;
        public static String f_ContractCode = ContantsStrings.f_ContractCode;
        public static String f_StrikePrice = ContantsStrings.f_StrikePrice;
        public static String f_OptionType = ContantsStrings.f_OptionType;
        public static String f_CommodityAsset = ContantsStrings.f_CommodityAsset;
        public static String f_CommodityGroup = ContantsStrings.f_CommodityGroup;
        /// <summary>
        /// f_ExpiryDate and f_DisplayExpiryDate copy two different ContantsStrings members, so they
        /// are two separate keys, not one.
        /// </summary>
        public static String f_ExpiryDate = ContantsStrings.f_ExpiryDate;
        public static String f_DisplayExpiryDate = ContantsStrings.f_DisplayExpiryDate;
        public static String f_BasePrice = ContantsStrings.f_BasePrice;
        public static String f_ContractDescription = ContantsStrings.f_ContractDescription;
        public static String f_QuotationUnit = ContantsStrings.f_QuotationUnit;
        public static String f_QuotationMetric = ContantsStrings.f_QuotationMetric;
        public static String f_BoardLot = ContantsStrings.f_BoardLot;
        public static String f_PriceTick = ContantsStrings.f_PriceTick;
        public static String f_NearMonthContract = ContantsStrings.f_NearMonthContract;
        public static String f_FarMonthContract = ContantsStrings.f_FarMonthContract;
        public static String f_StartDate = ContantsStrings.f_StartDate;
        public static String f_EndDate = ContantsStrings.f_EndDate;
        public static String f_TenderStartDate = ContantsStrings.f_TenderStartDate;
        public static String f_TenderEndDate = ContantsStrings.f_TenderEndDate;
        public static String f_DeliveryStartDate = ContantsStrings.f_DeliveryStartDate;
        public static String f_DeliveryEndDate = ContantsStrings.f_DeliveryEndDate;
        public static String f_MarginIndicator = ContantsStrings.f_MarginIndicator;
        /// <summary>
        /// The margin names come in four buy and sell pairs (regular, special, tender and
        /// delivery), and each side is copied from its own source member.
        /// </summary>
        public static String f_RegularBuyMargin = ContantsStrings.f_RegularBuyMargin;
        public static String f_RegularSellMargin = ContantsStrings.f_RegularSellMargin;
        public static String f_SpecialBuyMargin = ContantsStrings.f_SpecialBuyMargin;
        public static String f_SpecialSellMargin = ContantsStrings.f_SpecialSellMargin;
        public static String f_TenderBuyMargin = ContantsStrings.f_TenderBuyMargin;
        public static String f_TenderSellMargin = ContantsStrings.f_TenderSellMargin;
        public static String f_DeliveryBuyMargin = ContantsStrings.f_DeliveryBuyMargin;
        public static String f_DeliverySellMargin = ContantsStrings.f_DeliverySellMargin;
        /// <summary>
        /// The five limit names copy five distinct source members; none of them is derived from
        /// another.
        /// </summary>
        public static String f_LimitForAllClient = ContantsStrings.f_LimitForAllClient;
        public static String f_LimitOnlyAllClient = ContantsStrings.f_LimitOnlyAllClient;
        public static String f_LimitOnlyAllOwn = ContantsStrings.f_LimitOnlyAllOwn;
        public static String f_LimitPerClient = ContantsStrings.f_LimitPerClient;
        public static String f_LimitPerOwn = ContantsStrings.f_LimitPerOwn;
        public static String f_Deleted = ContantsStrings.f_Deleted;
        public static String f_Remarks = ContantsStrings.f_Remarks;
        public static String f_CreatedBy = ContantsStrings.f_CreatedBy;
        public static String f_CreatedAt = ContantsStrings.f_CreatedAt;
        public static String f_LastUpdatedBy = ContantsStrings.f_LastUpdatedBy;
        public static String f_LastUpdatedAt = ContantsStrings.f_LastUpdatedAt;
        public static String f_Field1 = ContantsStrings.f_Field1;
        public static String f_Field2 = ContantsStrings.f_Field2;
        public static String f_Field3 = ContantsStrings.f_Field3;
        public static String f_Field4 = ContantsStrings.f_Field4;
        public static String f_RowState = ContantsStrings.f_RowState;

        /// <summary>
        /// NUMBER_OF_PARAMETERS is the literal 51. It is not computed from the fields, so adding or
        /// removing a name does not change it. f_PQFactor and f_TradingUnit are declared after it.
        /// </summary>
        public static int NUMBER_OF_PARAMETERS = 51;

        public static String f_PQFactor = ContantsStrings.f_PQFactor;
        public static String f_TradingUnit = ContantsStrings.f_TradingUnit;

        /// <summary>
        /// The search and detail request names are read from ContantsStrings like the field names,
        /// so a new value there reaches these fields without any edit to this class.
        /// </summary>
        public static String SERVLET_NAME_DGCX_CONTRACTS_SEARCH = ContantsStrings.SERVLET_NAME_DGCX_CONTRACTS_SEARCH;

        public static String SERVLET_NAME_GET_DGCX_CONTRACT_DETAILS = ContantsStrings.SERVLET_NAME_GET_DGCX_CONTRACT_DETAILS;
    }
}
