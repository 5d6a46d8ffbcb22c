/*
 * Rebuilds the order-entry screen's contract pickers from the master dictionaries held in
 * MasterSharedMemory, for one of three segments: derivative, currency or commodity. The method
 * reads the current IntrTypeSelected, WeeklySeriesChk and SelectedSeriesType properties, so those
 * must be set before it is called. It empties and refills the underlying-asset, contract-id and
 * token collections together, and drops contracts that fail the weekly and series-type filters. It
 * then either selects a default underlying or, when no underlying matched, clears the dependent
 * expiry, strike and scrip selections.
 */
using 슥;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.Utility;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;

namespace CommonFrontEnd.ViewModel.Order
{
    using Order = CommonFrontEnd.Common.Enumerations.Order;
    internal partial class OrderEntryVM : CommonFrontEnd.ViewModel.BaseViewModel
    {
        /// <summary>
        /// Fills the underlying-asset, contract-id and token pickers for the chosen segment and
        /// instrument type. It does this only when the selected exchange is ZALVITRO; for any other
        /// exchange nothing is changed. Any exception is logged and swallowed, so the lists can be
        /// left half filled.
        /// </summary>
        private void FillContractPickers(string scripSegment)
        {
            try
            {
                // Runs before the exchange check, so the required fields are cleared even when the
                // exchange is not ZALVITRO and the pickers are left as they were.
                ClearRequiredFields();
                // The segment blocks below are separate ifs rather than else-ifs, but only one of
                // them can match a given scripSegment. A null or unknown segment matches none, so
                // after ClearRequiredFields nothing else changes.
                if (Selected_EXCH == Order.Exchanges.ZALVITRO.ToString()) //ZALVITRO
                {
                    string instrumentType = string.Empty;
                    string optionType = string.Empty;
                    // Read once before the loops. Each contract whose ContractType equals this
                    // value is skipped in the derivative and currency loops unless WeeklySeriesChk
                    // is true.
                    string weeklyContractType = b.wn.싏싐();
                    int seriesComplexType = 0;
                    // Compared with each contract's ComplexInstrumentType in the series-type
                    // filter. One SelectedSeriesType value excludes contracts with type 5, another
                    // keeps only those with type 5, and any other value keeps all of them.
                    int filterComplexType = 5;
                    // Each derivative instrument type sets StrikePriceEnable. Futures turn it off
                    // and calls, puts and pair options turn it on. An unrecognised type leaves the
                    // flag unchanged.
                    if (scripSegment == Order.ScripSegment.Derivative.ToString())
                    {
                        if (IntrTypeSelected == Order.DervInstrumentType.FutIndex.ToString())
                        {
                            instrumentType = b.wn.슴슱();
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == Order.DervInstrumentType.FutStock.ToString())
                        {
                            instrumentType = b.wn.슴쌄();
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == Order.DervInstrumentType.CallIndex.ToString())
                        {
                            instrumentType = b.wn.슴슭();
                            optionType = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.DervInstrumentType.CallStock.ToString())
                        {
                            instrumentType = b.wn.슴슪();
                            optionType = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.DervInstrumentType.PutIndex.ToString())
                        {
                            instrumentType = b.wn.슴슭();
                            optionType = b.wn.슴싈();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.DervInstrumentType.PutStock.ToString())
                        {
                            instrumentType = b.wn.슴슪();
                            optionType = b.wn.슴싈();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.DervInstrumentType.PairOption.ToString())
                        {
                            // Pair options set no instrument or option type string here. Their
                            // master rows are matched further down by the PairOption description
                            // instead.
                            seriesComplexType = 15;
                            StrikePriceEnable = true;
                        }
                        // A non-null collection is cleared in place, so the same object stays
                        // assigned and anything already holding that reference sees the reset. A
                        // new collection is created only the first time.
                        if (UnderLyingAssetLst == null)
                            UnderLyingAssetLst = new ObservableCollection<string>();
                        else
                            UnderLyingAssetLst.Clear();
                        if (ScripIDColl == null)
                            ScripIDColl = new ObservableCollection<string>();
                        else
                            ScripIDColl.Clear();
                        // ScripIDColl and ScripCodeList are always cleared together and then
                        // filled in matching pairs. Entry i of one therefore belongs to the same
                        // contract as entry i of the other.
                        if (ScripCodeList == null)
                            ScripCodeList = new ObservableCollection<long>();
                        else
                            ScripCodeList.Clear();
                        // Pair options are matched by the enum's description text, while futures
                        // and the remaining types below are matched through
                        // returnSeries(IntrTypeSelected).
                        if (IntrTypeSelected == Order.DervInstrumentType.PairOption.ToString())
                        {
                            // orderby runs before Distinct, and Distinct keeps the first
                            // occurrence of each name in order, so the list comes out alphabetical
                            // with no duplicates. For example, rows A, C, A, B give A, B, C.
                            foreach (string asset in (from x in MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>()
                                                 orderby x.UnderlyingAssetName
                                                 where x.ScripSegment == Order.ScripSegment.Derivative.ToString() && x.InstrumentTypeZALVITRO == Order.DervInstrumentType.PairOption.GetDescription()
                                                 select x.UnderlyingAssetName).Distinct())
                                UnderLyingAssetLst.Add(asset);

                            // The contract pass uses the same segment and instrument filter as the
                            // asset query above but has no ordering, so ids follow the
                            // dictionary's enumeration order.
                            foreach (DerivativeMasterBase contract in (from x in MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>()
                                                               where x.ScripSegment == Order.ScripSegment.Derivative.ToString() && x.InstrumentTypeZALVITRO == Order.DervInstrumentType.PairOption.GetDescription()

                                                               select x))
                            {
                                // Weekly contracts are dropped only when the weekly checkbox is
                                // off. With it on, weekly and other contracts are listed together.
                                if (WeeklySeriesChk == false &&
                                   contract.ContractType == weeklyContractType)
                                {
                                    continue;
                                }
                                // Example: if SelectedSeriesType matches the first value, a
                                // contract with ComplexInstrumentType 5 is skipped and one with 3
                                // is kept. If it matches the second value, the opposite happens.
                                if (SelectedSeriesType == b.wn.쌢싓() && contract.ComplexInstrumentType == filterComplexType)
                                {
                                    continue;
                                }
                                else if (SelectedSeriesType == b.wn.시슭() && contract.ComplexInstrumentType != filterComplexType)
                                {
                                    continue;
                                }
                                // The id and the token are added one after the other with nothing
                                // in between that can skip, which keeps the two lists
                                // index-aligned.
                                ScripIDColl.Add(contract.ScripId);
                                ScripCodeList.Add(contract.ContractTokenNum);
                            }
                        }
                        else if ((IntrTypeSelected == Order.DervInstrumentType.FutIndex.ToString()) ||
                                 (IntrTypeSelected == Order.DervInstrumentType.FutStock.ToString()))
                        {
                            // For FutIndex and FutStock, returnSeries(IntrTypeSelected) is
                            // re-evaluated for every master row the where clause tests.
                            foreach (string asset in (from x in MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>()
                                                 orderby x.UnderlyingAssetName
                                                 where x.ScripSegment == Order.ScripSegment.Derivative.ToString() && x.InstrumentTypeZALVITRO == returnSeries(IntrTypeSelected)
                                                 select x.UnderlyingAssetName).Distinct())
                                UnderLyingAssetLst.Add(asset);

                            // Same weekly and series-type filtering as the pair-option branch,
                            // applied to futures rows.
                            foreach (DerivativeMasterBase contract in (from x in MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>()
                                                               where x.ScripSegment == Order.ScripSegment.Derivative.ToString() && x.InstrumentTypeZALVITRO == returnSeries(IntrTypeSelected)
                                                               select x))
                            {
                                if (WeeklySeriesChk == false &&
                                   contract.ContractType == weeklyContractType)
                                {
                                    continue;
                                }
                                if (SelectedSeriesType == b.wn.쌢싓() && contract.ComplexInstrumentType == filterComplexType)
                                {
                                    continue;
                                }
                                else if (SelectedSeriesType == b.wn.시슭() && contract.ComplexInstrumentType != filterComplexType)
                                {
                                    continue;
                                }
                                ScripIDColl.Add(contract.ScripId);
                                ScripCodeList.Add(contract.ContractTokenNum);
                            }
                        }
                        else
                        {
                            // Reached by CallIndex, CallStock, PutIndex, PutStock, and by any
                            // other IntrTypeSelected value. Which rows match then depends entirely
                            // on what returnSeries returns for that value.
                            foreach (string asset in (from x in MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>()
                                                 orderby x.UnderlyingAssetName
                                                 where x.ScripSegment == Order.ScripSegment.Derivative.ToString() && x.InstrumentTypeZALVITRO == returnSeries(IntrTypeSelected)
                                                 select x.UnderlyingAssetName).Distinct())
                                UnderLyingAssetLst.Add(asset);

                            // Contract ids and tokens for the option types, filtered the same way
                            // as the other derivative branches.
                            foreach (DerivativeMasterBase contract in (from x in MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>()
                                                               where x.ScripSegment == Order.ScripSegment.Derivative.ToString() && x.InstrumentTypeZALVITRO == returnSeries(IntrTypeSelected)
                                                               select x))
                            {
                                if (WeeklySeriesChk == false &&
                                   contract.ContractType == weeklyContractType)
                                {
                                    continue;
                                }
                                if (SelectedSeriesType == b.wn.쌢싓() && contract.ComplexInstrumentType == filterComplexType)
                                {
                                    continue;
                                }
                                else if (SelectedSeriesType == b.wn.시슭() && contract.ComplexInstrumentType != filterComplexType)
                                {
                                    continue;
                                }
                                ScripIDColl.Add(contract.ScripId);
                                ScripCodeList.Add(contract.ContractTokenNum);
                            }
                        }

                        // On a non-empty list the first, alphabetically lowest underlying becomes
                        // the selection. The expiry and strike lists are not touched here.
                        if (UnderLyingAssetLst != null && UnderLyingAssetLst.Count() > 0)
                            UnderAssetSelected = UnderLyingAssetLst[0];
                        else
                        {
                            // With no matching underlying, every dependent picker is reset so that
                            // no expiry, strike or scrip from an earlier instrument type stays
                            // selected.
                            UnderAssetSelected = b.wn.슱();

                            if (ExpDateLst == null)
                                ExpDateLst = new ObservableCollection<string>();
                            else
                                ExpDateLst.Clear();

                            ExpDateSelected = b.wn.슱();

                            if (StkPrcLst == null)
                                StkPrcLst = new ObservableCollection<string>();
                            else
                                StkPrcLst.Clear();

                            StkPriceSelected = b.wn.슱();
                            ScripSymSelected = b.wn.슱();
                            ScripIDSelected = b.wn.슱();
                            // The token selection goes to 0 while the string selections get the
                            // shared value from b.wn.슱().
                            ScripCodeSelected = 0;
                            InstrumentName = b.wn.슱();
                        }
                    }
                    // The currency branch differs from the derivative one. Futures filter on
                    // IndustrySegment, options, pairs and straddles on ScripSegment, and none of
                    // the currency asset queries sort.
                    if (scripSegment == Order.ScripSegment.Currency.ToString())
                    {
                        if (IntrTypeSelected == Order.CurrInstrumentType.Future.ToString())
                        {
                            instrumentType = b.wn.슴싗();
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == Order.CurrInstrumentType.Call.ToString())
                        {
                            instrumentType = b.wn.슴싗();
                            optionType = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.CurrInstrumentType.Put.ToString())
                        {
                            instrumentType = b.wn.슴싗();
                            optionType = b.wn.슴싈();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.CurrInstrumentType.PairOption.ToString())
                        {
                            // Pair option and straddle set different local values here, 15 and 28,
                            // but both take the same query path below.
                            seriesComplexType = 15;
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.CurrInstrumentType.Straddle.ToString())
                        {
                            seriesComplexType = 28;
                            StrikePriceEnable = true;
                        }
                        // The same in-place clearing as the derivative branch, so the three
                        // collections start empty for the currency lists.
                        if (UnderLyingAssetLst == null)
                            UnderLyingAssetLst = new ObservableCollection<string>();
                        else
                            UnderLyingAssetLst.Clear();
                        if (ScripIDColl == null)
                            ScripIDColl = new ObservableCollection<string>();
                        else
                            ScripIDColl.Clear();
                        if (ScripCodeList == null)
                            ScripCodeList = new ObservableCollection<long>();
                        else
                            ScripCodeList.Clear();
                        // Currency futures are matched on IndustrySegment and the Future
                        // description rather than through returnSeries.
                        if (IntrTypeSelected == Order.CurrInstrumentType.Future.ToString())
                        {
                            // This is the only currency asset query with orderby. The other
                            // currency branches list underlyings in dictionary order after
                            // Distinct.
                            foreach (string asset in (from x in MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>()
                                                 orderby x.UnderlyingAssetName
                                                 where x.IndustrySegment == Order.IndustrySegment.Currency.GetDescription() && x.InstrumentType == Order.CurrInstrumentType.Future.GetDescription()
                                                 select x.UnderlyingAssetName).Distinct())
                                UnderLyingAssetLst.Add(asset);

                            // Futures contracts still pass the weekly and series-type filters, so
                            // a weekly futures row is dropped when the checkbox is off.
                            foreach (CurrencyMasterBase contract in (from x in MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>()
                                                             where x.IndustrySegment == Order.IndustrySegment.Currency.GetDescription() && x.InstrumentType == Order.CurrInstrumentType.Future.GetDescription()
                                                             select x))
                            {
                                if (WeeklySeriesChk == false &&
                                   contract.ContractType == weeklyContractType)
                                {
                                    continue;
                                }
                                if (SelectedSeriesType == b.wn.쌢싓() && contract.ComplexInstrumentType == filterComplexType)
                                {
                                    continue;
                                }
                                else if (SelectedSeriesType == b.wn.시슭() && contract.ComplexInstrumentType != filterComplexType)
                                {
                                    continue;
                                }
                                ScripIDColl.Add(contract.ScripId);
                                ScripCodeList.Add(contract.ContractTokenNum);
                            }
                        }
                        else
                        {
                            // Any currency type other than Future, Call, Put, PairOption or
                            // Straddle fills nothing in this else block. The lists stay empty and
                            // the reset further down runs.
                            if (IntrTypeSelected == Order.CurrInstrumentType.Call.ToString() || IntrTypeSelected == Order.CurrInstrumentType.Put.ToString())
                            {
                                // No orderby, so the first entry, which becomes the default below
                                // when no preferred asset exists, depends on dictionary
                                // enumeration order.
                                foreach (string asset in (from x in MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>()
                                                     where x.ScripSegment == Order.ScripSegment.Currency.ToString() && x.InstrumentType == returnSeries(IntrTypeSelected)
                                                     select x.UnderlyingAssetName).Distinct())
                                    UnderLyingAssetLst.Add(asset);

                                // The same weekly and series-type rules apply to currency calls
                                // and puts.
                                foreach (CurrencyMasterBase contract in (from x in MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>()
                                                                 where x.ScripSegment == Order.ScripSegment.Currency.ToString() && x.InstrumentType == returnSeries(IntrTypeSelected)
                                                                 select x))
                                {
                                    if (WeeklySeriesChk == false &&
                                       contract.ContractType == weeklyContractType)
                                    {
                                        continue;
                                    }
                                    if (SelectedSeriesType == b.wn.쌢싓() && contract.ComplexInstrumentType == filterComplexType)
                                    {
                                        continue;
                                    }
                                    else if (SelectedSeriesType == b.wn.시슭() && contract.ComplexInstrumentType != filterComplexType)
                                    {
                                        continue;
                                    }
                                    ScripIDColl.Add(contract.ScripId);
                                    ScripCodeList.Add(contract.ContractTokenNum);
                                }

                            }
                            else if (IntrTypeSelected == Order.CurrInstrumentType.PairOption.ToString() || IntrTypeSelected == Order.CurrInstrumentType.Straddle.ToString())
                            {
                                // Pair options and straddles share one query, and
                                // returnSeries(IntrTypeSelected) decides which of the two sets of
                                // rows matches.
                                foreach (string asset in (from x in MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>()
                                                     where x.ScripSegment == Order.ScripSegment.Currency.ToString() && x.InstrumentType == returnSeries(IntrTypeSelected)
                                                     select x.UnderlyingAssetName).Distinct())
                                    UnderLyingAssetLst.Add(asset);

                                // Contract ids and tokens for pairs and straddles, filtered like
                                // the other currency branches.
                                foreach (CurrencyMasterBase contract in (from x in MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>()
                                                                 where x.ScripSegment == Order.ScripSegment.Currency.ToString() && x.InstrumentType == returnSeries(IntrTypeSelected)
                                                                 select x))
                                {
                                    if (WeeklySeriesChk == false &&
                                   contract.ContractType == weeklyContractType)
                                    {
                                        continue;
                                    }
                                    if (SelectedSeriesType == b.wn.쌢싓() && contract.ComplexInstrumentType == filterComplexType)
                                    {
                                        continue;
                                    }
                                    else if (SelectedSeriesType == b.wn.시슭() && contract.ComplexInstrumentType != filterComplexType)
                                    {
                                        continue;
                                    }
                                    ScripIDColl.Add(contract.ScripId);
                                    ScripCodeList.Add(contract.ContractTokenNum);
                                }
                            }

                        }

                        // Unlike the other segments, the currency branch first looks for a
                        // preferred underlying before falling back to the first entry.
                        if (UnderLyingAssetLst != null && UnderLyingAssetLst.Count() > 0)
                        {
                            // Contains does an exact, case-sensitive string match against the
                            // list. If the preferred name is absent, the unsorted first entry is
                            // chosen.
                            if (UnderLyingAssetLst.Contains(b.wn.싏쌈()))
                                UnderAssetSelected = b.wn.싏쌈();
                            else
                                UnderAssetSelected = UnderLyingAssetLst[0];
                        }
                        else
                        {
                            // The same full reset as the derivative branch when no currency
                            // underlying matched.
                            UnderAssetSelected = b.wn.슱();

                            if (ExpDateLst == null)
                                ExpDateLst = new ObservableCollection<string>();
                            else
                                ExpDateLst.Clear();

                            ExpDateSelected = b.wn.슱();

                            if (StkPrcLst == null)
                                StkPrcLst = new ObservableCollection<string>();
                            else
                                StkPrcLst.Clear();

                            StkPriceSelected = b.wn.슱();
                            ScripSymSelected = b.wn.슱();
                            ScripIDSelected = b.wn.슱();
                            ScripCodeSelected = 0;
                            InstrumentName = b.wn.슱();
                        }
                    }
                    // Commodity rows come from their own dictionary and type. Their id is
                    // InstrumentLongName and their token is ContractTokenNumber, and they skip the
                    // weekly filter.
                    if (scripSegment == Order.ScripSegment.Commodity.ToString())
                    {
                        if (IntrTypeSelected == Order.ZALVITROCommodityInstrumentType.Future.ToString())
                        {
                            instrumentType = b.wn.슱쌏();
                            // Only the commodity future path clears SubIntrTypeSelected, so a
                            // sub-type chosen earlier stays in place for commodity calls and puts.
                            SubIntrTypeSelected = string.Empty;
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == Order.ZALVITROCommodityInstrumentType.Call.ToString())
                        {
                            instrumentType = b.wn.슱쌐();
                            optionType = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.ZALVITROCommodityInstrumentType.Put.ToString())
                        {
                            instrumentType = b.wn.슱쌐();
                            optionType = b.wn.슴싈();
                            StrikePriceEnable = true;
                        }
                        // Cleared in place the same way as the other segments before the commodity
                        // lists are filled.
                        if (UnderLyingAssetLst == null)
                            UnderLyingAssetLst = new ObservableCollection<string>();
                        else
                            UnderLyingAssetLst.Clear();
                        if (ScripIDColl == null)
                            ScripIDColl = new ObservableCollection<string>();
                        else
                            ScripIDColl.Clear();
                        if (ScripCodeList == null)
                            ScripCodeList = new ObservableCollection<long>();
                        else
                            ScripCodeList.Clear();
                        // An IntrTypeSelected that is neither Future, Call nor Put fills nothing.
                        // The underlying list stays empty and the reset below runs.
                        if (IntrTypeSelected == Order.ZALVITROCommodityInstrumentType.Future.ToString())
                        {
                            // No orderby, so underlyings appear in dictionary order with
                            // duplicates removed by Distinct.
                            foreach (string asset in  (from x in MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Cast<ZALVITROCommodityMasterBaseCO>()
                                                  where  x.IndustrySegment == Order.IndustrySegment.Commodity.GetDescription() && 
                                                  x.InstrumentType == Order.ZALVITROCommodityInstrumentType.Future.GetDescription()
                                                  select x.UnderlyingAssetName).Distinct())
                                UnderLyingAssetLst.Add(asset);

                            // Commodity futures apply only the series-type filter. A weekly
                            // contract is listed whatever WeeklySeriesChk holds.
                            foreach (ZALVITROCommodityMasterBaseCO contract in (from x in MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Cast<ZALVITROCommodityMasterBaseCO>()
                                                                    where x.IndustrySegment == Order.IndustrySegment.Commodity.GetDescription() &&
                                                                    x.InstrumentType == Order.ZALVITROCommodityInstrumentType.Future.GetDescription()
                                                                    select x))
                            {
                                // The same three-way series-type rule as the other segments, based
                                // on ComplexInstrumentType compared with 5.
                                if (SelectedSeriesType == b.wn.쌢싓() && contract.ComplexInstrumentType == filterComplexType)
                                {
                                    continue;
                                }
                                else if (SelectedSeriesType == b.wn.시슭() && contract.ComplexInstrumentType != filterComplexType)
                                {
                                    continue;
                                }
                                // For commodities the visible id is the instrument's long name,
                                // paired by index with ContractTokenNumber in ScripCodeList.
                                ScripIDColl.Add(contract.InstrumentLongName);
                                ScripCodeList.Add(contract.ContractTokenNumber);
                            }
                        }
                        else if (IntrTypeSelected == Order.ZALVITROCommodityInstrumentType.Call.ToString() || IntrTypeSelected == Order.ZALVITROCommodityInstrumentType.Put.ToString())
                        {
                            // Calls and puts are queried together, so choosing Call still lists
                            // underlyings and contracts from put rows, and the reverse.
                            foreach (string asset in (from x in MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Cast<ZALVITROCommodityMasterBaseCO>()
                                                 where x.IndustrySegment == Order.IndustrySegment.Commodity.GetDescription() && 
                                                 (x.InstrumentType == Order.ZALVITROCommodityInstrumentType.Call.GetDescription() || x.InstrumentType == Order.ZALVITROCommodityInstrumentType.Put.GetDescription())
                                                 select x.UnderlyingAssetName).Distinct())
                                UnderLyingAssetLst.Add(asset);

                            // The contract list for either option choice holds both calls and
                            // puts, with the series-type filter applied.
                            foreach (ZALVITROCommodityMasterBaseCO contract in (from x in MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Cast<ZALVITROCommodityMasterBaseCO>()
                                                                   where x.IndustrySegment == Order.IndustrySegment.Commodity.GetDescription() &&
                                                                   (x.InstrumentType == Order.ZALVITROCommodityInstrumentType.Call.GetDescription() || x.InstrumentType == Order.ZALVITROCommodityInstrumentType.Put.GetDescription())
                                                                   select x))
                            {
                                if (SelectedSeriesType == b.wn.쌢싓() && contract.ComplexInstrumentType == filterComplexType)
                                {
                                    continue;
                                }
                                else if (SelectedSeriesType == b.wn.시슭() && contract.ComplexInstrumentType != filterComplexType)
                                {
                                    continue;
                                }
                                // Adding the long name and the token together keeps ScripIDColl
                                // and ScripCodeList aligned for commodity options as well.
                                ScripIDColl.Add(contract.InstrumentLongName);
                                ScripCodeList.Add(contract.ContractTokenNumber);
                            }
                        }

                        // Unlike the currency branch, the commodity branch has no preferred
                        // underlying and takes the first entry in dictionary order.
                        if (UnderLyingAssetLst != null && UnderLyingAssetLst.Count() > 0)
                            UnderAssetSelected = UnderLyingAssetLst[0];
                        else
                        {
                            // Resets the expiry, strike and scrip selections when no commodity
                            // underlying matched, the same as the other segments.
                            UnderAssetSelected = b.wn.슱();

                            if (ExpDateLst == null)
                                ExpDateLst = new ObservableCollection<string>();
                            else
                                ExpDateLst.Clear();

                            ExpDateSelected = b.wn.슱();

                            if (StkPrcLst == null)
                                StkPrcLst = new ObservableCollection<string>();
                            else
                                StkPrcLst.Clear();

                            StkPriceSelected = b.wn.슱();
                            ScripSymSelected = b.wn.슱();
                            ScripIDSelected = b.wn.슱();
                            ScripCodeSelected = 0;
                            InstrumentName = b.wn.슱();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
        }
    }
}
