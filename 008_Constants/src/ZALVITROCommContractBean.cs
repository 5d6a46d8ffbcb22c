/*
 * Gathers the attribute names of a ZALVITRO commodity contract record as public static strings
 * copied from ContantsStrings, along with two request names for contract search and detail lookup.
 * NUMBER_OF_PARAMETERS is typed in by hand and declared before the names it counts, so adding or
 * removing a name leaves it unchanged until it is edited. Names shared with the other contract
 * classes, such as f_BoardLot or f_PriceTick, copy the same source member and so equal each other.
 */
namespace Constants
{
    using System;

    /// <summary>
    /// The type keeps no instance state; code reads every member through the class name.
    /// </summary>
    public class ZALVITROCommContractBean
    {
        public ZALVITROCommContractBean() { }

        /// <summary>
        /// Worked count: the f_ names from f_Id to f_RowState number 97. Adding
        /// t_CreatorColumnName, f_CheckFlag and f_BCCNegativeFlag gives 100. The two request names
        /// are not counted.
        /// </summary>
        public static int NUMBER_OF_PARAMETERS = 100;

        public static String f_Id = ContantsStrings.f_Id;
        public static String f_SequenceId = ContantsStrings.f_SequenceId;
        public static String f_InstrumentName = ContantsStrings.f_InstrumentName;
        public static String f_InstrumentId = ContantsStrings.f_InstrumentId;
        public static String f_Token = ContantsStrings.f_Token;
        public static String f_UnderlyingAsset = ContantsStrings.f_UnderlyingAsset;
        public static String f_ContractCode = ContantsStrings.f_ContractCode;
        public static String f_CommodityAsset = ContantsStrings.f_CommodityAsset;
        public static String f_CommodityGroup = ContantsStrings.f_CommodityGroup;
        public static String f_OptionType = ContantsStrings.f_OptionType;
        public static String f_StrikePrice = ContantsStrings.f_StrikePrice;
        public static String f_ExpiryDate = ContantsStrings.f_ExpiryDate;
        public static String f_BasePrice = ContantsStrings.f_BasePrice;
        public static String f_ContractDescription = ContantsStrings.f_ContractDescription;
        public static String f_QuotationUnit = ContantsStrings.f_QuotationUnit;
        public static String f_QuotationMetric = ContantsStrings.f_QuotationMetric;
        /// <summary>
        /// The buy-auction and sell-auction mapped tokens are two keys separate from f_Token, each
        /// copied from its own source member.
        /// </summary>
        public static String f_MappedTokenForBuyAuction = ContantsStrings.f_MappedTokenForBuyAuction;
        public static String f_MappedTokenForSellAuction = ContantsStrings.f_MappedTokenForSellAuction;
        public static String f_ProductType = ContantsStrings.f_ProductType;
        /// <summary>
        /// f_ProductId and f_PartitionId copy the same source members as the fields of the same
        /// name in ZALVITRORepoContractBean, so both classes key them identically.
        /// </summary>
        public static String f_ProductId = ContantsStrings.f_ProductId;
        public static String f_PartitionId = ContantsStrings.f_PartitionId;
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
        /// <summary>
        /// After the six start, end, tender and delivery date names comes f_ExpiryProcessDate, a
        /// key separate from f_ExpiryDate.
        /// </summary>
        public static String f_ExpiryProcessDate = ContantsStrings.f_ExpiryProcessDate;
        public static String f_MarginIndicator = ContantsStrings.f_MarginIndicator;
        public static String f_RegularBuyMargin = ContantsStrings.f_RegularBuyMargin;
        public static String f_RegularSellMargin = ContantsStrings.f_RegularSellMargin;
        public static String f_SpecialBuyMargin = ContantsStrings.f_SpecialBuyMargin;
        public static String f_SpecialSellMargin = ContantsStrings.f_SpecialSellMargin;
        public static String f_TenderBuyMargin = ContantsStrings.f_TenderBuyMargin;
        public static String f_TenderSellMargin = ContantsStrings.f_TenderSellMargin;
        public static String f_DeliveryBuyMargin = ContantsStrings.f_DeliveryBuyMargin;
        public static String f_DeliverySellMargin = ContantsStrings.f_DeliverySellMargin;
        public static String f_LimitForAllClient = ContantsStrings.f_LimitForAllClient;
        public static String f_LimitOnlyAllClient = ContantsStrings.f_LimitOnlyAllClient;
        public static String f_LimitOnlyAllOwn = ContantsStrings.f_LimitOnlyAllOwn;
        public static String f_LimitPerClient = ContantsStrings.f_LimitPerClient;
        public static String f_LimitPerOwn = ContantsStrings.f_LimitPerOwn;
        public static String f_SpreadBenifitAllowed = ContantsStrings.f_SpreadBenifitAllowed;
        public static String f_Deleted = ContantsStrings.f_Deleted;
        public static String f_Remarks = ContantsStrings.f_Remarks;
        /// <summary>
        /// The price, general and lot names come in numerator and denominator pairs, six keys in
        /// all, each read from its own source member. f_DecimAllocator is spelled as in
        /// ContantsStrings.
        /// </summary>
        public static String f_PriceNumerator = ContantsStrings.f_PriceNumerator;
        public static String f_PriceDenominator = ContantsStrings.f_PriceDenominator;
        public static String f_GeneralNumerator = ContantsStrings.f_GeneralNumerator;
        public static String f_GeneralDenominator = ContantsStrings.f_GeneralDenominator;
        public static String f_LotNumerator = ContantsStrings.f_LotNumerator;
        public static String f_LotDenominator = ContantsStrings.f_LotDenominator;
        public static String f_DecimAllocator = ContantsStrings.f_DecimAllocator;
        public static String f_BlockDeal = ContantsStrings.f_BlockDeal;
        public static String f_CurrencyCode = ContantsStrings.f_CurrencyCode;
        public static String f_DeliveryWeight = ContantsStrings.f_DeliveryWeight;
        public static String f_DeliveryUnit = ContantsStrings.f_DeliveryUnit;
        public static String f_ProductMonth = ContantsStrings.f_ProductMonth;
        public static String f_TradeGroupId = ContantsStrings.f_TradeGroupId;
        public static String f_MatchingNo = ContantsStrings.f_MatchingNo;
        public static String f_PreOpenSession = ContantsStrings.f_PreOpenSession;
        public static String f_SpreadType = ContantsStrings.f_SpreadType;
        /// <summary>
        /// f_MaxOrderQuantity here and f_MaxOrderSize in ZALVITRORepoContractBean copy different
        /// source members, so they are not interchangeable keys.
        /// </summary>
        public static String f_MaxOrderQuantity = ContantsStrings.f_MaxOrderQuantity;
        public static String f_MaxOrderValue = ContantsStrings.f_MaxOrderValue;
        public static String f_DailyPriceRange = ContantsStrings.f_DailyPriceRange;
        public static String f_Specification = ContantsStrings.f_Specification;
        public static String f_CreatedBy = ContantsStrings.f_CreatedBy;
        public static String f_CreatedAt = ContantsStrings.f_CreatedAt;
        public static String f_LastUpdatedBy = ContantsStrings.f_LastUpdatedBy;
        public static String f_LastUpdatedAt = ContantsStrings.f_LastUpdatedAt;
        /// <summary>
        /// Sixteen generic names, f_Field1 to f_Field16, follow. f_Field1 to f_Field4 are the same
        /// keys as the f_Field1 to f_Field4 of the other classes that declare them, since all read
        /// the same source members.
        /// </summary>
        public static String f_Field1 = ContantsStrings.f_Field1;
        public static String f_Field2 = ContantsStrings.f_Field2;
        public static String f_Field3 = ContantsStrings.f_Field3;
        public static String f_Field4 = ContantsStrings.f_Field4;
        public static String f_Field5 = ContantsStrings.f_Field5;
        public static String f_Field6 = ContantsStrings.f_Field6;
        public static String f_Field7 = ContantsStrings.f_Field7;
        public static String f_Field8 = ContantsStrings.f_Field8;
        public static String f_Field9 = ContantsStrings.f_Field9;
        public static String f_Field10 = ContantsStrings.f_Field10;
        public static String f_Field11 = ContantsStrings.f_Field11;
        public static String f_Field12 = ContantsStrings.f_Field12;
        public static String f_Field13 = ContantsStrings.f_Field13;
        public static String f_Field14 = ContantsStrings.f_Field14;
        public static String f_Field15 = ContantsStrings.f_Field15;
        public static String f_Field16 = ContantsStrings.f_Field16;
        /// <summary>
        /// Seven names for the long name, trading unit, delivery mechanism, deviation quantity,
        /// asset class and the two underlying identifiers follow the generic fields. f_TradingUnit
        /// is the same key as in DGCXContractBean.
        /// </summary>
        public static String f_InstLongName = ContantsStrings.f_InstLongName;
        public static String f_TradingUnit = ContantsStrings.f_TradingUnit;
        public static String f_DeliveryMechanism = ContantsStrings.f_DeliveryMechanism;
        public static String f_DeviationQty = ContantsStrings.f_DeviationQty;
        public static String f_AssetClass = ContantsStrings.f_AssetClass;
        public static String f_UnderlyingId = ContantsStrings.f_UnderlyingId;
        public static String f_UnderlyingTokenNo = ContantsStrings.f_UnderlyingTokenNo;
        public static String f_RowState = ContantsStrings.f_RowState;

        /// <summary>
        /// t_CreatorColumnName copies ContantsStrings.f_CreatedBy, so it holds the same string as
        /// f_CreatedBy under a second name. It is one of the three names counted beyond f_RowState.
        /// </summary>
        public static String t_CreatorColumnName = ContantsStrings.f_CreatedBy;

        public static string f_CheckFlag = ContantsStrings.f_CheckFlag;

        /// <summary>
        /// The search and detail request names are read from ContantsStrings and, unlike the names
        /// above, are not part of the count of 100.
        /// </summary>
        public static String SERVLET_NAME_BSECOMM_CONTRACTS_SEARCH = ContantsStrings.SERVLET_NAME_BSECOMM_CONTRACTS_SEARCH;

        public static String SERVLET_NAME_GET_BSECOMM_CONTRACT_DETAILS = ContantsStrings.SERVLET_NAME_GET_BSECOMM_CONTRACT_DETAILS;
        /// <summary>
        /// f_BCCNegativeFlag is declared after the request names, yet it is one of the 100 counted
        /// names.
        /// </summary>
        public static string f_BCCNegativeFlag = ContantsStrings.f_BCCNegativeFlag;
    }
}
