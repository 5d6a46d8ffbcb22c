/*
 * Holds predicates that compare shared-memory master records for derivatives, currencies and
 * commodities against chosen strategy, instrument type, option type, underlying, expiry and strike
 * values, plus client-map matchers and a visual-tree walker. Each filter class keeps its criteria
 * in public fields, and its instance methods test one record against them, so a result depends on
 * the field values in place when the method runs. The expiry and strike filters reparse Expiry on
 * every call. The strike-price filters read the owner view model's current selections through an
 * ExpiryContext at call time. DescendantEnumerator is a hand-built lazy iterator that recurses
 * through FindDescendants for each visual child.
 */
using 슥;
namespace CommonFrontEnd.ViewModel.Order
{
    using CommonFrontEnd.SharedMemories;
    using CommonFrontEnd.ViewModel;
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Globalization;
    using System.Windows;
    using System.Windows.Media;

    internal partial class OrderEntryVM : BaseViewModel
    {
        #region Nested types

        /// <summary>
        /// Tests records only on strategy, instrument type or option type, never on underlying,
        /// expiry or strike. Set StrategyId, InstrumentType and OptionType before calling its
        /// methods, because each method reads them on every call.
        /// </summary>
        private sealed class InstrumentFilter
        {
            /// <summary>
            /// Defaults to 0 when never set, so the strategy tests would then accept only records
            /// whose StrategyID is 0.
            /// </summary>
            public int StrategyId;
            public string InstrumentType;
            public string OptionType;
            public Func<DerivativeMasterBase, bool> DerivativeFilter1;
            public Func<DerivativeMasterBase, bool> DerivativeFilter2;
            public Func<DerivativeMasterBase, bool> DerivativeFilter3;
            public Func<DerivativeMasterBase, bool> DerivativeFilter4;
            public Func<DerivativeMasterBase, bool> DerivativeFilter5;
            public Func<DerivativeMasterBase, bool> DerivativeFilter6;
            public Func<CurrencyMasterBase, bool> CurrencyFilter1;
            public Func<CurrencyMasterBase, bool> CurrencyFilter2;
            public Func<CurrencyMasterBase, bool> CurrencyFilter3;
            public Func<CurrencyMasterBase, bool> CurrencyFilter4;
            public Func<ZALVITROCommodityMasterBaseCO, bool> CommodityFilter1;
            public Func<ZALVITROCommodityMasterBaseCO, bool> CommodityFilter2;
            public Func<ZALVITROCommodityMasterBaseCO, bool> CommodityFilter3;
            public Func<ZALVITROCommodityMasterBaseCO, bool> CommodityFilter4;

            internal bool MatchesDerivativeStrategy(CommonFrontEnd.SharedMemories.DerivativeMasterBase a) => a.StrategyID == StrategyId;
            /// <summary>
            /// Applies the same test as MatchesDerivativeStrategy. Each Alt method in this class
            /// mirrors its partner exactly, so changing one of a pair without the other makes them
            /// diverge.
            /// </summary>
            internal bool MatchesDerivativeStrategyAlt(CommonFrontEnd.SharedMemories.DerivativeMasterBase a) => a.StrategyID == StrategyId;
            internal bool MatchesDerivativeInstrument(CommonFrontEnd.SharedMemories.DerivativeMasterBase a) => a.InstrumentType == InstrumentType;
            internal bool MatchesDerivativeInstrumentAlt(CommonFrontEnd.SharedMemories.DerivativeMasterBase a) => a.InstrumentType == InstrumentType;
            /// <summary>
            /// A record passes only if both its instrument type and its option type equal the
            /// fields and its StrategyID is not 15. For example, a record with both types matching
            /// and StrategyID 15 is rejected, while the same record with StrategyID 0 passes.
            /// </summary>
            internal bool MatchesDerivativeOption(CommonFrontEnd.SharedMemories.DerivativeMasterBase a) => a.InstrumentType == InstrumentType && a.OptionType == OptionType && !(a.StrategyID == 15);
            internal bool MatchesDerivativeOptionAlt(CommonFrontEnd.SharedMemories.DerivativeMasterBase a) => a.InstrumentType == InstrumentType && a.OptionType == OptionType && !(a.StrategyID == 15);

            /// <summary>
            /// Ignores the InstrumentType field and excludes StrategyID 15 and 28, so only the
            /// option type and those two exclusions decide the result.
            /// </summary>
            internal bool MatchesCurrencyOption(CommonFrontEnd.SharedMemories.CurrencyMasterBase a) => a.OptionType == OptionType && !(a.StrategyID == 15) && !(a.StrategyID == 28);
            /// <summary>
            /// The instrument part is a substring check against a value returned by b.wn.쌉싸(), not
            /// an exact comparison, so any InstrumentType containing that text passes. Because
            /// &amp;&amp; short-circuits, the option and strategy tests run only after that check
            /// succeeds.
            /// </summary>
            internal bool MatchesCurrencyOptionInstrument(CommonFrontEnd.SharedMemories.CurrencyMasterBase a) => a.InstrumentType.Contains(b.wn.쌉싸()) && a.OptionType == OptionType && !(a.StrategyID == 15) && !(a.StrategyID == 28);
            internal bool MatchesCurrencyStrategy(CommonFrontEnd.SharedMemories.CurrencyMasterBase a) => a.StrategyID == StrategyId;
            internal bool MatchesCurrencyStrategyAlt(CommonFrontEnd.SharedMemories.CurrencyMasterBase a) => a.StrategyID == StrategyId;

            /// <summary>
            /// Commodity records carry ProductType rather than InstrumentType, so the
            /// InstrumentType field is compared against ProductType here.
            /// </summary>
            internal bool MatchesCommodityProduct(CommonFrontEnd.SharedMemories.ZALVITROCommodityMasterBaseCO a) => a.ProductType == InstrumentType;
            internal bool MatchesCommodityProductAlt(CommonFrontEnd.SharedMemories.ZALVITROCommodityMasterBaseCO a) => a.ProductType == InstrumentType;
            /// <summary>
            /// Checks the option type alone and does not consult the product type.
            /// </summary>
            internal bool MatchesCommodityOption(CommonFrontEnd.SharedMemories.ZALVITROCommodityMasterBaseCO a) => a.OptionType == OptionType;
            internal bool MatchesCommodityProductOption(CommonFrontEnd.SharedMemories.ZALVITROCommodityMasterBaseCO a) => a.ProductType == InstrumentType && a.OptionType == OptionType;
        }

        /// <summary>
        /// Works like InstrumentFilter, but every test also requires the record's underlying to
        /// equal Underlying. Derivative and currency records expose the underlying as
        /// UnderlyingAsset, and commodity records expose it as Asset. None of these methods exclude
        /// StrategyID 15 or 28.
        /// </summary>
        private sealed class UnderlyingFilter
        {
            /// <summary>
            /// Compared with ==, so case and surrounding spaces must match the record exactly.
            /// </summary>
            public string Underlying;
            public int StrategyId;
            public string InstrumentType;
            public string OptionType;
            public Func<DerivativeMasterBase, bool> DerivativeFilter1;
            public Func<DerivativeMasterBase, bool> DerivativeFilter2;
            public Func<DerivativeMasterBase, bool> DerivativeFilter3;
            public Func<CurrencyMasterBase, bool> CurrencyFilter1;
            public Func<CurrencyMasterBase, bool> CurrencyFilter2;
            public Func<CurrencyMasterBase, bool> CurrencyFilter3;
            public Func<ZALVITROCommodityMasterBaseCO, bool> CommodityFilter1;
            public Func<ZALVITROCommodityMasterBaseCO, bool> CommodityFilter2;

            internal bool MatchesDerivativeStrategy(CommonFrontEnd.SharedMemories.DerivativeMasterBase a) => a.UnderlyingAsset == Underlying && a.StrategyID == StrategyId;
            internal bool MatchesDerivativeInstrument(CommonFrontEnd.SharedMemories.DerivativeMasterBase a) => a.UnderlyingAsset == Underlying && a.InstrumentType == InstrumentType;
            internal bool MatchesDerivativeOption(CommonFrontEnd.SharedMemories.DerivativeMasterBase a) => a.UnderlyingAsset == Underlying && a.InstrumentType == InstrumentType && a.OptionType == OptionType;

            /// <summary>
            /// The instrument part is a substring test against b.wn.슴슾(), a different accessor from
            /// the one InstrumentFilter.MatchesCurrencyOptionInstrument uses. The InstrumentType
            /// field is not read.
            /// </summary>
            internal bool MatchesCurrencyInstrument(CommonFrontEnd.SharedMemories.CurrencyMasterBase a) => a.UnderlyingAsset == Underlying && a.InstrumentType.Contains(b.wn.슴슾());
            internal bool MatchesCurrencyOption(CommonFrontEnd.SharedMemories.CurrencyMasterBase a) => a.UnderlyingAsset == Underlying && a.OptionType == OptionType;
            internal bool MatchesCurrencyStrategy(CommonFrontEnd.SharedMemories.CurrencyMasterBase a) => a.UnderlyingAsset == Underlying && a.StrategyID == StrategyId;

            internal bool MatchesCommodityProduct(CommonFrontEnd.SharedMemories.ZALVITROCommodityMasterBaseCO a) => a.Asset == Underlying && a.ProductType == InstrumentType;
            internal bool MatchesCommodityOption(CommonFrontEnd.SharedMemories.ZALVITROCommodityMasterBaseCO a) => a.Asset == Underlying && a.OptionType == OptionType;
        }

        /// <summary>
        /// Adds an expiry match. Each method parses Expiry with the format from b.wn.슻쌂() and the
        /// invariant culture, reformats it with b.wn.슭싐(), uppercases the result and compares it to
        /// the record's stored expiry. A stored expiry that is not uppercase therefore never
        /// matches.
        /// </summary>
        private sealed class ExpiryFilter
        {
            public string Underlying;
            /// <summary>
            /// Must parse with the ParseExact format, or a FormatException is thrown; a null value
            /// throws ArgumentNullException. Because &amp;&amp; short-circuits, the parse runs only
            /// for records whose earlier conditions already hold, so a bad Expiry is not noticed
            /// until such a record is tested.
            /// </summary>
            public string Expiry;
            public int StrategyId;
            public string OptionType;
            public Func<DerivativeMasterBase, bool> DerivativeFilter1;
            public Func<DerivativeMasterBase, bool> DerivativeFilter2;
            public Func<CurrencyMasterBase, bool> CurrencyFilter1;
            public Func<CurrencyMasterBase, bool> CurrencyFilter2;
            public Func<ZALVITROCommodityMasterBaseCO, bool> CommodityFilter;

            internal bool MatchesDerivativeStrategy(CommonFrontEnd.SharedMemories.DerivativeMasterBase a)
            {
                bool result;

                // The parse and reformat run once for each record tested, not once per filter.
                // Only after underlying and expiry both match does the strategy comparison decide
                // the result.
                if (a.UnderlyingAsset == Underlying && a.ExpiryDate == DateTime.ParseExact(Expiry, b.wn.슻쌂(), CultureInfo.InvariantCulture).ToString(b.wn.슭싐()).ToUpper())
                    result = a.StrategyID == StrategyId;
                else
                    result = false;

                return result;
            }

            internal bool MatchesDerivativeOption(CommonFrontEnd.SharedMemories.DerivativeMasterBase a)
            {
                bool result;

                // StrategyId is not read here. After underlying, option type and expiry match, the
                // record must also have StrategyID -1. For example, an otherwise matching record
                // with StrategyID 0 is rejected.
                if (a.UnderlyingAsset == Underlying && a.OptionType == OptionType && a.ExpiryDate == DateTime.ParseExact(Expiry, b.wn.슻쌂(), CultureInfo.InvariantCulture).ToString(b.wn.슭싐()).ToUpper())
                    result = a.StrategyID == -1;
                else
                    result = false;

                return result;
            }

            internal bool MatchesCurrencyOption(CommonFrontEnd.SharedMemories.CurrencyMasterBase a)
            {
                bool result;

                // Mirrors MatchesDerivativeOption for currency records, including the fixed
                // StrategyID -1 requirement and the absence of any instrument-type check.
                if (a.UnderlyingAsset == Underlying && a.OptionType == OptionType && a.ExpiryDate == DateTime.ParseExact(Expiry, b.wn.슻쌂(), CultureInfo.InvariantCulture).ToString(b.wn.슭싐()).ToUpper())
                    result = a.StrategyID == -1;
                else
                    result = false;

                return result;
            }

            internal bool MatchesCurrencyStrategy(CommonFrontEnd.SharedMemories.CurrencyMasterBase a)
            {
                bool result;

                // Same shape as MatchesDerivativeStrategy: underlying and expiry gate the test,
                // and then the configured StrategyId must equal the record's.
                if (a.UnderlyingAsset == Underlying && a.ExpiryDate == DateTime.ParseExact(Expiry, b.wn.슻쌂(), CultureInfo.InvariantCulture).ToString(b.wn.슭싐()).ToUpper())
                    result = a.StrategyID == StrategyId;
                else
                    result = false;

                return result;
            }

            /// <summary>
            /// Commodity expiry is held in Expiry rather than ExpiryDate, and no strategy condition
            /// applies to commodity records.
            /// </summary>
            internal bool MatchesCommodityOption(CommonFrontEnd.SharedMemories.ZALVITROCommodityMasterBaseCO a) => a.Asset == Underlying && a.OptionType == OptionType && a.Expiry == DateTime.ParseExact(Expiry, b.wn.슻쌂(), CultureInfo.InvariantCulture).ToString(b.wn.슭싐()).ToUpper();
        }

        /// <summary>
        /// Adds strike to the underlying-and-expiry match. Strike is text compared against
        /// StrikePrice.ToString(), so it must be written exactly as ToString renders the value. If
        /// ToString gives "2500", a Strike of "2500.00" fails.
        /// </summary>
        private sealed class StrikeFilter
        {
            public string Underlying;
            public string Expiry;
            public string Strike;
            public int StrategyId;
            public string InstrumentType;
            public string OptionType;
            public Func<DerivativeMasterBase, bool> DerivativeFilter1;
            public Func<DerivativeMasterBase, bool> DerivativeFilter2;
            public Func<DerivativeMasterBase, bool> DerivativeFilter3;
            public Func<CurrencyMasterBase, bool> CurrencyFilter1;
            public Func<CurrencyMasterBase, bool> CurrencyFilter2;
            public Func<CurrencyMasterBase, bool> CurrencyFilter3;
            public Func<ZALVITROCommodityMasterBaseCO, bool> CommodityFilter1;
            public Func<ZALVITROCommodityMasterBaseCO, bool> CommodityFilter2;

            internal bool MatchesDerivativeStrategy(CommonFrontEnd.SharedMemories.DerivativeMasterBase a)
            {
                bool result;

                if (a.UnderlyingAsset == Underlying && a.ExpiryDate == DateTime.ParseExact(Expiry, b.wn.슻쌂(), CultureInfo.InvariantCulture).ToString(b.wn.슭싐()).ToUpper() && a.StrikePrice.ToString() == Strike)
                    result = a.StrategyID == StrategyId;
                else
                    result = false;

                return result;
            }

            internal bool MatchesDerivativeOption(CommonFrontEnd.SharedMemories.DerivativeMasterBase a)
            {
                bool result;

                // Requires underlying, expiry, strike and instrument type, and then the option
                // type decides. Unlike ExpiryFilter.MatchesDerivativeOption, no StrategyID
                // condition is applied.
                if (a.UnderlyingAsset == Underlying && a.ExpiryDate == DateTime.ParseExact(Expiry, b.wn.슻쌂(), CultureInfo.InvariantCulture).ToString(b.wn.슭싐()).ToUpper() && (a.StrikePrice.ToString() == Strike && a.InstrumentType == InstrumentType))
                    result = a.OptionType == OptionType;
                else
                    result = false;

                return result;
            }

            internal bool MatchesDerivativeInstrument(CommonFrontEnd.SharedMemories.DerivativeMasterBase a)
            {
                bool result;

                // Strike is not compared here, so every strike under the chosen underlying and
                // expiry with the right instrument type passes.
                if (a.UnderlyingAsset == Underlying && a.ExpiryDate == DateTime.ParseExact(Expiry, b.wn.슻쌂(), CultureInfo.InvariantCulture).ToString(b.wn.슭싐()).ToUpper())
                    result = a.InstrumentType == InstrumentType;
                else
                    result = false;

                return result;
            }

            internal bool MatchesCurrencyStrategy(CommonFrontEnd.SharedMemories.CurrencyMasterBase a)
            {
                bool result;

                // The strike text and underlying/expiry gate the test, and then the configured
                // StrategyId must equal the record's.
                if (a.UnderlyingAsset == Underlying && a.ExpiryDate == DateTime.ParseExact(Expiry, b.wn.슻쌂(), CultureInfo.InvariantCulture).ToString(b.wn.슭싐()).ToUpper() && a.StrikePrice.ToString() == Strike)
                    result = a.StrategyID == StrategyId;
                else
                    result = false;

                return result;
            }

            internal bool MatchesCurrencyOption(CommonFrontEnd.SharedMemories.CurrencyMasterBase a)
            {
                bool result;

                // Combines the strike test with the same b.wn.쌉싸() substring check and StrategyID
                // 15/28 exclusions as InstrumentFilter.MatchesCurrencyOptionInstrument. A record
                // with StrategyID 28 fails even when every other field matches.
                if (a.UnderlyingAsset == Underlying && a.ExpiryDate == DateTime.ParseExact(Expiry, b.wn.슻쌂(), CultureInfo.InvariantCulture).ToString(b.wn.슭싐()).ToUpper() && (a.StrikePrice.ToString() == Strike && a.InstrumentType.Contains(b.wn.쌉싸()) && a.OptionType == OptionType && !(a.StrategyID == 15) && !(a.StrategyID == 28)))
                    result = true;
                else
                    result = false;

                return result;
            }

            internal bool MatchesCurrencyInstrument(CommonFrontEnd.SharedMemories.CurrencyMasterBase a)
            {
                bool result;

                // Like MatchesDerivativeInstrument, it skips the strike. It uses the b.wn.슴슾()
                // substring test instead of the InstrumentType field.
                if (a.UnderlyingAsset == Underlying && a.ExpiryDate == DateTime.ParseExact(Expiry, b.wn.슻쌂(), CultureInfo.InvariantCulture).ToString(b.wn.슭싐()).ToUpper())
                    result = a.InstrumentType.Contains(b.wn.슴슾());
                else
                    result = false;

                return result;
            }

            internal bool MatchesCommodityOption(CommonFrontEnd.SharedMemories.ZALVITROCommodityMasterBaseCO a)
            {
                bool result;

                // Commodity version of MatchesDerivativeOption: Asset, Expiry and ProductType take
                // the place of UnderlyingAsset, ExpiryDate and InstrumentType, and there is no
                // strategy condition.
                if (a.Asset == Underlying && a.Expiry == DateTime.ParseExact(Expiry, b.wn.슻쌂(), CultureInfo.InvariantCulture).ToString(b.wn.슭싐()).ToUpper() && (a.StrikePrice.ToString() == Strike && a.ProductType == InstrumentType))
                    result = a.OptionType == OptionType;
                else
                    result = false;

                return result;
            }

            internal bool MatchesCommodityProduct(CommonFrontEnd.SharedMemories.ZALVITROCommodityMasterBaseCO a)
            {
                bool result;

                // Skips the strike, so every strike under the chosen asset and expiry with the
                // right product type passes.
                if (a.Asset == Underlying && a.Expiry == DateTime.ParseExact(Expiry, b.wn.슻쌂(), CultureInfo.InvariantCulture).ToString(b.wn.슭싐()).ToUpper())
                    result = a.ProductType == InstrumentType;
                else
                    result = false;

                return result;
            }
        }

        /// <summary>
        /// Referenced by the strike-price filters below. Through Owner they read the view model's
        /// selections on each call rather than holding copies, so a selection that changes between
        /// calls changes their results.
        /// </summary>
        private sealed class ExpiryContext
        {
            public string Expiry;
            public OrderEntryVM Owner;
        }

        /// <summary>
        /// Matches a derivative record against the owner's UnderAssetSelected,
        /// _strikeInstrumentType and SubIntrTypeSelected, the context's Expiry and an exact numeric
        /// StrikePrice. The expiry test trims and uppercases both sides, so "abc " and "ABC"
        /// compare equal. A null Context or Owner throws NullReferenceException.
        /// </summary>
        private sealed class DerivativeStrikeFilter
        {
            public long StrikePrice;
            public OrderEntryVM.ExpiryContext Context;

            internal bool Matches(CommonFrontEnd.SharedMemories.DerivativeMasterBase a) => a.UnderlyingAsset == Context.Owner.UnderAssetSelected && a.InstrumentType == Context.Owner._strikeInstrumentType && a.OptionType == Context.Owner.SubIntrTypeSelected && a.ExpiryDate.Trim().ToUpper() == Context.Expiry.ToUpper().Trim() && a.StrikePrice == StrikePrice;
        }

        /// <summary>
        /// Replaces the instrument and option tests with the owner's StrategyID and otherwise
        /// matches as DerivativeStrikeFilter does.
        /// </summary>
        private sealed class DerivativeStrategyStrikeFilter
        {
            public long StrikePrice;
            public OrderEntryVM.ExpiryContext Context;

            internal bool Matches(CommonFrontEnd.SharedMemories.DerivativeMasterBase a) => a.UnderlyingAsset == Context.Owner.UnderAssetSelected && a.StrategyID == Context.Owner.StrategyID && a.ExpiryDate.Trim().ToUpper() == Context.Expiry.ToUpper().Trim() && a.StrikePrice == StrikePrice;
        }

        /// <summary>
        /// Applies the same tests as DerivativeStrikeFilter to currency records and adds
        /// !(StrategyID &gt; 0). Records with StrategyID 0 or -1 pass, and any StrategyID of 1 or
        /// more fails.
        /// </summary>
        private sealed class CurrencyStrikeFilter
        {
            public long StrikePrice;
            public OrderEntryVM.ExpiryContext Context;

            internal bool Matches(CommonFrontEnd.SharedMemories.CurrencyMasterBase a) => a.UnderlyingAsset == Context.Owner.UnderAssetSelected && a.InstrumentType == Context.Owner._strikeInstrumentType && a.OptionType == Context.Owner.SubIntrTypeSelected && a.ExpiryDate.Trim().ToUpper() == Context.Expiry.ToUpper().Trim() && a.StrikePrice == StrikePrice && !(a.StrategyID > 0);
        }

        /// <summary>
        /// Currency counterpart of DerivativeStrategyStrikeFilter. It has no StrategyID sign
        /// condition, because the StrategyID must equal the owner's.
        /// </summary>
        private sealed class CurrencyStrategyStrikeFilter
        {
            public long StrikePrice;
            public OrderEntryVM.ExpiryContext Context;

            internal bool Matches(CommonFrontEnd.SharedMemories.CurrencyMasterBase a) => a.UnderlyingAsset == Context.Owner.UnderAssetSelected && a.StrategyID == Context.Owner.StrategyID && a.ExpiryDate.Trim().ToUpper() == Context.Expiry.ToUpper().Trim() && a.StrikePrice == StrikePrice;
        }

        /// <summary>
        /// Ignores Context.Expiry and compares DisplayExpiry to the owner's ExpDateSelected with
        /// plain ==, with no trimming or case folding. Context is still needed to reach Owner.
        /// </summary>
        private sealed class CommodityStrikeFilter
        {
            public long StrikePrice;
            public OrderEntryVM.ExpiryContext Context;

            internal bool Matches(CommonFrontEnd.SharedMemories.ZALVITROCommodityMasterBaseCO a) => a.Asset == Context.Owner.UnderAssetSelected && a.ProductType == Context.Owner._strikeInstrumentType && a.OptionType == Context.Owner.SubIntrTypeSelected && a.DisplayExpiry == Context.Owner.ExpDateSelected && a.StrikePrice == StrikePrice;
        }

        /// <summary>
        /// Repeats a subset of InstrumentFilter's tests under the same rules, including the
        /// StrategyID 15 and 28 exclusions and the b.wn.쌉싸() substring check, without Alt variants.
        /// </summary>
        private sealed class SegmentFilter
        {
            public int StrategyId;
            public string InstrumentType;
            public string OptionType;
            public Func<DerivativeMasterBase, bool> DerivativeFilter1;
            public Func<DerivativeMasterBase, bool> DerivativeFilter2;
            public Func<DerivativeMasterBase, bool> DerivativeFilter3;
            public Func<CurrencyMasterBase, bool> CurrencyFilter1;
            public Func<CurrencyMasterBase, bool> CurrencyFilter2;
            public Func<ZALVITROCommodityMasterBaseCO, bool> CommodityFilter1;
            public Func<ZALVITROCommodityMasterBaseCO, bool> CommodityFilter2;

            internal bool MatchesDerivativeStrategy(CommonFrontEnd.SharedMemories.DerivativeMasterBase a) => a.StrategyID == StrategyId;
            internal bool MatchesDerivativeInstrument(CommonFrontEnd.SharedMemories.DerivativeMasterBase a) => a.InstrumentType == InstrumentType;
            internal bool MatchesDerivativeOption(CommonFrontEnd.SharedMemories.DerivativeMasterBase a) => a.InstrumentType == InstrumentType && a.OptionType == OptionType && !(a.StrategyID == 15);
            internal bool MatchesCurrencyOption(CommonFrontEnd.SharedMemories.CurrencyMasterBase a) => a.InstrumentType.Contains(b.wn.쌉싸()) && a.OptionType == OptionType && !(a.StrategyID == 15) && !(a.StrategyID == 28);
            internal bool MatchesCurrencyStrategy(CommonFrontEnd.SharedMemories.CurrencyMasterBase a) => a.StrategyID == StrategyId;
            internal bool MatchesCommodityProduct(CommonFrontEnd.SharedMemories.ZALVITROCommodityMasterBaseCO a) => a.ProductType == InstrumentType;
            internal bool MatchesCommodityOption(CommonFrontEnd.SharedMemories.ZALVITROCommodityMasterBaseCO a) => a.ProductType == InstrumentType && a.OptionType == OptionType;
        }

        /// <summary>
        /// Tests a client-map entry by the ShortClientId on its value rather than by its key, so it
        /// can find entries whose dictionary key differs from the short id. A null Value throws.
        /// </summary>
        private sealed class ClientIdFilter
        {
            public string ShortClientId;

            internal bool Matches(KeyValuePair<string, CommonFrontEnd.SharedMemories.MasterSharedMemory.ClientMaster> a) => a.Value.ShortClientId == ShortClientId;
        }

        /// <summary>
        /// Applies the same test as ClientIdFilter.
        /// </summary>
        private sealed class ClientIdLookup
        {
            public string ShortClientId;

            internal bool Matches(KeyValuePair<string, CommonFrontEnd.SharedMemories.MasterSharedMemory.ClientMaster> a) => a.Value.ShortClientId == ShortClientId;
        }

        /// <summary>
        /// Yields every object of type T0 under Source, taking visual children in index order. A
        /// child that is a T0 is yielded first, and then the items of OrderEntryVM.FindDescendants&lt;T0&gt; for that child
        /// are walked. A child that is not a T0 is never yielded itself, but its items are still
        /// walked.
        /// </summary>
        private sealed class DescendantEnumerator<T0>
            : IEnumerable<T0>, IEnumerable, IEnumerator<T0>, IDisposable, IEnumerator
        where T0 : DependencyObject
        {
            /// <summary>
            /// Iterator state: -2 not yet handed out or disposed, 0 ready to start, -1 running,
            /// finished or between nested walks, 1 just yielded a direct child, 2 just yielded an
            /// item from the nested enumerator, -3 inside that nested enumeration.
            /// </summary>
            private int _state;
            private T0 _current;
            /// <summary>
            /// Recorded so that GetEnumerator reuses this instance only on the thread that created
            /// it.
            /// </summary>
            private readonly int _initialThreadId;
            /// <summary>
            /// MoveNext walks this copy. Source is what the caller sets, and GetEnumerator copies
            /// it here, so changing Source after GetEnumerator does not affect an enumerator
            /// already handed out.
            /// </summary>
            private DependencyObject _source;
            public DependencyObject Source;
            /// <summary>
            /// Position among _source's visual children. It advances only after a child and all of
            /// its descendants have been walked.
            /// </summary>
            private int _index;
            private DependencyObject _child;
            /// <summary>
            /// Enumerator over the current child's descendants, obtained recursively from
            /// FindDescendants. It is non-null only while that child is being walked, so tree depth
            /// sets how many enumerators are nested.
            /// </summary>
            private IEnumerator<T0> _descendants;
            private T0 _descendant;

            /// <summary>
            /// A state of -2 gives an enumerable that can later serve as its own enumerator, and 0
            /// gives one ready to iterate, which is how GetEnumerator builds fresh copies.
            /// </summary>
            public DescendantEnumerator(int state)
            {
                _state = state;
                _initialThreadId = Environment.CurrentManagedThreadId;
            }

            /// <summary>
            /// Disposes the nested enumerator only in states where one is live (-3 or 2), then
            /// clears references and sets -2. _current keeps the last item, and state -2 lets a
            /// later GetEnumerator on the same thread reuse this instance.
            /// </summary>
            void IDisposable.Dispose()
            {
                int state = _state;

                if (state == -3 || state == 2)
                    DisposeDescendants();

                _child = null;
                _descendants = null;
                _descendant = default(T0);
                _state = -2;
            }

            /// <summary>
            /// Pre-order walk. For a source with children A (a T0 whose child B is a T0) and C (not
            /// a T0, whose child D is a T0), it yields A, then B from A's nested enumerator, skips
            /// C, yields D, and returns false once _index reaches 2.
            /// </summary>
            bool IEnumerator.MoveNext()
            {
                bool handled = false;

                try
                {
                    switch (_state)
                    {
                        case 0:
                            // A null source ends iteration at once, without calling
                            // VisualTreeHelper.
                            _state = -1;

                            if (_source == null)
                            {
                                handled = true;
                                return false;
                            }

                            _index = 0;
                            break;

                        // Resumes after yielding a direct T0 child. Only at this point are that
                        // child's own descendants requested, so they follow it in the output.
                        case 1:
                            _state = -1;
                            _descendants = OrderEntryVM.FindDescendants<T0>(_child).GetEnumerator();
                            _state = -3;
                            break;

                        // Resumes inside a nested walk. The loop below asks the nested enumerator
                        // for its next item.
                        case 2:
                            _state = -3;
                            _descendant = default(T0);
                            break;

                        default:
                            handled = true;
                            return false;
                    }

                    while (true)
                    {
                        if (_descendants == null)
                        {
                            // Once the last child has been fully walked, iteration ends. The state
                            // stays -1, so later MoveNext calls fall to the default branch and
                            // return false.
                            if (_index >= VisualTreeHelper.GetChildrenCount(_source))
                            {
                                handled = true;
                                return false;
                            }

                            _child = VisualTreeHelper.GetChild(_source, _index);

                            // A T0 child is yielded before its descendants, while a non-T0 child
                            // goes straight to the descendant walk.
                            if (_child is T0 typedChild)
                            {
                                _current = typedChild;
                                _state = 1;
                                handled = true;
                                return true;
                            }

                            _descendants = OrderEntryVM.FindDescendants<T0>(_child).GetEnumerator();
                            _state = -3;
                        }

                        if (_descendants.MoveNext())
                        {
                            _descendant = _descendants.Current;
                            _current = _descendant;
                            _state = 2;
                            handled = true;
                            return true;
                        }

                        // The nested enumerator is exhausted, so it is disposed and cleared; the
                        // next loop pass then fetches a new child at the incremented index.
                        DisposeDescendants();
                        _descendants = null;
                        _child = null;
                        ++_index;
                    }
                }
                finally
                {
                    // handled stays false only when an exception escapes. In that case the
                    // iterator disposes itself, including any nested enumerator, and ends in state
                    // -2.
                    if (!handled)
                        ((IDisposable)this).Dispose();
                }
            }

            /// <summary>
            /// Marks the state -1 before disposing the nested enumerator. Callers clear
            /// _descendants themselves afterward.
            /// </summary>
            private void DisposeDescendants()
            {
                _state = -1;
                _descendants?.Dispose();
            }

            T0 IEnumerator<T0>.Current => _current;
            /// <summary>
            /// The walk cannot be rewound; a new GetEnumerator call is needed to walk again.
            /// </summary>
            void IEnumerator.Reset() => throw new NotSupportedException();
            object IEnumerator.Current => _current;

            /// <summary>
            /// The first request on the creating thread, made while the state is -2, reuses this
            /// object. Any other request gets a fresh enumerator, so overlapping loops each walk
            /// separately. Either way, Source is copied to _source at this point.
            /// </summary>
            IEnumerator<T0> IEnumerable<T0>.GetEnumerator()
            {
                DescendantEnumerator<T0> enumerator;

                if (_state == -2 && _initialThreadId == Environment.CurrentManagedThreadId)
                {
                    _state = 0;
                    enumerator = this;
                }
                else
                {
                    enumerator = new DescendantEnumerator<T0>(0);
                }

                enumerator._source = Source;

                return enumerator;
            }

            IEnumerator IEnumerable.GetEnumerator() =>
                ((IEnumerable<T0>)this).GetEnumerator();
        }

        #endregion
    }
}
