/*
 * Holds the criteria of one contract look-up and tests derivative, currency and ZALVITRO commodity
 * master rows against them. Each row type has an option predicate and a future predicate, and
 * derivative and currency rows also have a complex-contract predicate. All of them share the
 * expiry test.
 */
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel.Order
{
    internal partial class OrderEntryVM
    {
        /// <summary>
        /// The criteria of a contract look-up (instrument type, option type, underlying, expiry,
        /// strike in hundredths, complex instrument type) and its three predicates: the
        /// complex-instrument contract, the option and the future.
        /// </summary>
        private sealed class ContractFilter
        {
            public string InstrumentType;
            public string OptionType;
            public string UnderlyingAsset;
            public string ExpiryDate;
            public string StrikePrice;
            public int ComplexInstrumentType;

            /// <summary>
            /// A row's expiry matches when ExpiryDate equals either its stored expiry or its
            /// display expiry, so the criterion may hold whichever of the two forms the caller has.
            /// </summary>
            private bool Expiry(string expiry, string displayExpiry) => ExpiryDate == expiry || ExpiryDate == displayExpiry;

            /// <summary>
            /// InstrumentType and OptionType are not checked here; ComplexInstrumentType is checked
            /// instead. The strike test compares StrikePrice with the row's strike rendered by
            /// ToString, so a strike of 150000 matches only the text "150000".
            /// </summary>
            internal bool MatchesComplexContract(DerivativeMasterBase x) => x.ComplexInstrumentType == ComplexInstrumentType && x.UnderlyingAsset == UnderlyingAsset && Expiry(x.ExpiryDate, x.DisplayExpiryDate) && x.StrikePrice.ToString() == StrikePrice;
            internal bool MatchesOption(DerivativeMasterBase x) => x.InstrumentType == InstrumentType && x.OptionType == OptionType && x.UnderlyingAsset == UnderlyingAsset && Expiry(x.ExpiryDate, x.DisplayExpiryDate) && x.StrikePrice.ToString() == StrikePrice;
            /// <summary>
            /// Futures ignore both OptionType and StrikePrice.
            /// </summary>
            internal bool MatchesFuture(DerivativeMasterBase x) => x.InstrumentType == InstrumentType && x.UnderlyingAsset == UnderlyingAsset && Expiry(x.ExpiryDate, x.DisplayExpiryDate);

            internal bool MatchesComplexContract(CurrencyMasterBase x) => x.ComplexInstrumentType == ComplexInstrumentType && x.UnderlyingAsset == UnderlyingAsset && Expiry(x.ExpiryDate, x.DisplayExpiryDate) && x.StrikePrice.ToString() == StrikePrice;
            internal bool MatchesOption(CurrencyMasterBase x) => x.InstrumentType == InstrumentType && x.OptionType == OptionType && x.UnderlyingAsset == UnderlyingAsset && Expiry(x.ExpiryDate, x.DisplayExpiryDate) && x.StrikePrice.ToString() == StrikePrice;
            internal bool MatchesFuture(CurrencyMasterBase x) => x.InstrumentType == InstrumentType && x.UnderlyingAsset == UnderlyingAsset && Expiry(x.ExpiryDate, x.DisplayExpiryDate);

            /// <summary>
            /// Commodity rows keep their fields under other names, so InstrumentType is compared
            /// with ProductType and UnderlyingAsset with Asset. Commodity rows have no
            /// complex-contract predicate.
            /// </summary>
            internal bool MatchesOption(ZALVITROCommodityMasterBaseCO x) => x.ProductType == InstrumentType && x.OptionType == OptionType && x.Asset == UnderlyingAsset && Expiry(x.Expiry, x.DisplayExpiry) && x.StrikePrice.ToString() == StrikePrice;
            internal bool MatchesFuture(ZALVITROCommodityMasterBaseCO x) => x.ProductType == InstrumentType && x.Asset == UnderlyingAsset && Expiry(x.Expiry, x.DisplayExpiry);
        }
    }
}
