/*
 * Holds the key names for a margin position record as public static strings, one per field, each
 * prefixed f_. The class has no logic; other code reads these fields to name values when it builds
 * or reads records. None of the fields is readonly or const, so an assignment anywhere changes the
 * name for every reader in the process. Several values appear under two member names, and one
 * integer holds a fixed parameter count.
 */
using System;

namespace Constants
{
    public class MarginPositionBean
    {
        /// <summary>
        /// f_Id holds "Id" with a capital I, while f_Identifier further down holds "id". .NET
        /// string comparison is case-sensitive by default, so the two name different keys unless
        /// the reading code ignores case.
        /// </summary>
        public static String f_Id = "Id";
        /// <summary>
        /// ExId, ScId and CnId appear again below as the values of f_ExchangeId, f_Token and
        /// f_SegmentId. Either member of such a pair reads or writes the same key.
        /// </summary>
        public static String f_ExId = "ExId";
        public static String f_UsId = "UsId";
        public static String f_MarketId = "MarketId";
        public static String f_ScId = "ScId";
        public static String f_CnId = "CnId";
        public static String f_InstrumentType = "InstrumentType";
        public static String f_Symbol = "Symbol";
        public static String f_Series = "Series";
        public static String f_ExpiryDate = "ExpiryDate";
        public static String f_StrikePrice = "StrikePrice";
        public static String f_OptionType = "OptionType";
        /// <summary>
        /// Trade-prefixed amounts such as TradeTurnOverAmount, TradeGrossAmount and TradeNetAmount
        /// are separate keys from their unprefixed counterparts. Setting one does not set the
        /// other.
        /// </summary>
        public static String f_TradeTurnOverAmount = "TradeTurnOverAmount";
        public static String f_TurnOverAmount = "TurnOverAmount";
        public static String f_TradeGrossAmount = "TradeGrossAmount";
        public static String f_TradeNetAmount = "TradeNetAmount";
        public static String f_GrossAmount = "GrossAmount";
        public static String f_NetAmount = "NetAmount";
        public static String f_BuyAmount = "BuyAmount";
        public static String f_SellAmount = "SellAmount";
        public static String f_BuyOutstandingAmount = "BuyOutstandingAmount";
        public static String f_SellOutstandingAmount = "SellOutstandingAmount";
        public static String f_TotalBuyAmount = "TotalBuyAmount";
        public static String f_TotalSellAmount = "TotalSellAmount";
        /// <summary>
        /// The outstanding and plain buy and sell keys each split into deposit and trading-limit
        /// parts, with a quantity and an amount for each. That gives sixteen distinct keys from
        /// here to f_SellTradingLimitAmount.
        /// </summary>
        public static String f_BuyOutstandingDepositQuantity = "BuyOutstandingDepositQuantity";
        public static String f_BuyOutstandingTradingLimitQuantity = "BuyOutstandingTradingLimitQuantity";
        public static String f_BuyOutstandingDepositAmount = "BuyOutstandingDepositAmount";
        public static String f_BuyOutstandingTradingLimitAmount = "BuyOutstandingTradingLimitAmount";
        public static String f_SellOutstandingDepositQuantity = "SellOutstandingDepositQuantity";
        public static String f_SellOutstandingTradingLimitQuantity = "SellOutstandingTradingLimitQuantity";
        public static String f_SellOutstandingDepositAmount = "SellOutstandingDepositAmount";
        public static String f_SellOutstandingTradingLimitAmount = "SellOutstandingTradingLimitAmount";
        public static String f_BuyDepositQuantity = "BuyDepositQuantity";
        public static String f_BuyTradingLimitQuantity = "BuyTradingLimitQuantity";
        public static String f_BuyDepositAmount = "BuyDepositAmount";
        public static String f_BuyTradingLimitAmount = "BuyTradingLimitAmount";
        public static String f_SellDepositQuantity = "SellDepositQuantity";
        public static String f_SellTradingLimitQuantity = "SellTradingLimitQuantity";
        public static String f_SellDepositAmount = "SellDepositAmount";
        public static String f_SellTradingLimitAmount = "SellTradingLimitAmount";
        public static String f_NetQuantity = "NetQuantity";
        public static String f_ProfitLoss = "ProfitLoss";
        public static String f_NotionalLoss = "NotionalLoss";
        public static String f_UsedDeposit = "UsedDeposit";
        public static String f_TradingLimitUsed = "TradingLimitUsed";
        public static String f_EquitySales = "EquitySales";
        public static String f_DerivativesSales = "DerivativesSales";
        public static String f_CreatedBy = "CreatedBy";
        public static String f_CreatedAt = "CreatedAt";
        public static String f_LastUpdatedBy = "LastUpdatedBy";
        public static String f_LastUpdatedAt = "LastUpdatedAt";
        /// <summary>
        /// Field1 to Field4 are separate keys that differ only by their digit. Code addressing them
        /// must use the exact number.
        /// </summary>
        public static String f_Field1 = "Field1";
        public static String f_Field2 = "Field2";
        public static String f_Field3 = "Field3";
        public static String f_Field4 = "Field4";
        public static String f_RowState = "RowState";
        /// <summary>
        /// This lowercase "id" differs from f_Id's "Id". Code that writes with one member and reads
        /// with the other only finds the value if its lookup ignores case.
        /// </summary>
        public static String f_Identifier = "id";
        public static String f_SequenceId = "SequenceId";
        /// <summary>
        /// f_ExchangeId, f_Token and f_SegmentId reuse the values of f_ExId, f_ScId and f_CnId.
        /// Renaming one member's value without the other would split what is now a single key.
        /// </summary>
        public static String f_ExchangeId = "ExId";
        public static String f_Token = "ScId";
        public static String f_SegmentId = "CnId";
        /// <summary>
        /// The Order- and Trade-prefixed special margin, lien margin, used deposit and
        /// trading-limit-used keys sit beside the plain SpecialMarginAmount, LienMarginAmount,
        /// UsedDeposit and TradingLimitUsed keys. Each of these is stored under its own name.
        /// </summary>
        public static String f_OrderSpecialMarginAmount = "OrderSpecialMarginAmount";
        public static String f_TradeSpecialMarginAmount = "TradeSpecialMarginAmount";
        public static String f_OrderLienMarginAmount = "OrderLienMarginAmount";
        public static String f_TradeLienMarginAmount = "TradeLienMarginAmount";
        public static String f_TradeUsedDeposit = "TradeUsedDeposit";
        public static String f_OrderUsedDeposit = "OrderUsedDeposit";
        public static String f_OrderTradingLimitUsed = "OrderTradingLimitUsed";
        public static String f_TradeTradingLimitUsed = "TradeTradingLimitUsed";
        public static String f_USBackOfficeId = "USBackOfficeId";
        public static String f_SpecialMarginAmount = "SpecialMarginAmount";
        public static String f_LienMarginAmount = "LienMarginAmount";
        public static String f_CreatedByLogin = "CreatedByLogin";
        public static String f_LastUpdatedByLogin = "LastUpdatedByLogin";
        /// <summary>
        /// The member is spelled f_AdmintUsiD, but its value is "AdminUsId". Code that matches on
        /// the string must use the value, not the member name.
        /// </summary>
        public static String f_AdmintUsiD = "AdminUsId";
        /// <summary>
        /// The value "AdBkOfficeId" is shorter than the member name suggests. Lookups depend on
        /// this exact spelling.
        /// </summary>
        public static String f_AdmintBackOfficeID = "AdBkOfficeId";
        /// <summary>
        /// This is a literal set by hand, not computed from the f_ members above. Adding or
        /// removing a field leaves it at 55 until someone edits it.
        /// </summary>
        public static int NUMBER_OF_MARGINPOSITION_PARAMETERS = 55;
    }
}
