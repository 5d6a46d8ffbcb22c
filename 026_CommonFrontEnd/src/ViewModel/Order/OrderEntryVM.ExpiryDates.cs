/*
 * Builds the expiry-date choices of the order entry view model for one ZALVITRO segment from the
 * derivative, currency or commodity master dictionaries in MasterSharedMemory. FillExpiryDates
 * turns the selected instrument type into filter keys and turns strike entry on or off. It then
 * filters master records by those keys and UnderAssetSelected, drops weekly or series-mismatched
 * records, and collects each distinct expiry once. Each date is parsed from master text into an
 * intermediate string used for deduplication and sorting, then parsed again into the display
 * string kept in ExpDateLst. The first date becomes ExpDateSelected; with none, the strike and
 * scrip selections are reset, and any exception is logged and swallowed.
 */
using 슥;
using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;
using System;
using System.Collections.ObjectModel;
using System.Globalization;
using System.Linq;
using Order = CommonFrontEnd.Common.Enumerations.Order;

namespace CommonFrontEnd.ViewModel.Order
{
    using Order = CommonFrontEnd.Common.Enumerations.Order;
    internal partial class OrderEntryVM : CommonFrontEnd.ViewModel.BaseViewModel
    {
        /// <summary>
        /// Fills ExpDateLst for the segment named by a, the selected instrument type and
        /// UnderAssetSelected, and only when Selected_EXCH is ZALVITRO; any other exchange leaves every
        /// field as it was. If a matches none of the three segment names, nothing is touched
        /// either.
        /// </summary>
        private void FillExpiryDates(string a)
        {
            // Every failure below ends in the catch at the bottom: a master date that does not
            // match the exact parse format, or a dictionary value that is not of the cast type.
            // The lists may then stay half filled, because ExpDateLst has already been cleared.
            try
            {
                // The exchange is compared by enum name. Any other exchange returns at once,
                // without clearing ExpDateLst or changing any selection.
                if (Selected_EXCH == Order.Exchanges.ZALVITRO.ToString())
                {
                    // The filter keys stay empty unless an instrument-type branch below sets them.
                    // PairOption and Straddle set complexType instead and leave both keys empty.
                    string requestType = string.Empty;
                    string requestType2 = string.Empty;
                    string underAsset = string.Empty;
                    // Records whose ContractType equals this value are skipped while
                    // WeeklySeriesChk is false. Only the derivative and currency loops check it;
                    // the commodity loops never do.
                    string weeklyContractType = b.wn.싏싐();
                    string expDateStr = string.Empty;
                    int complexType = 0;
                    // ComplexInstrumentType 5 is the value SelectedSeriesType splits on. One
                    // series choice drops records of that type, and the other keeps only them.
                    int seriesComplexType = 5;
                    // A null asset becomes an empty string, so the query comparisons never receive
                    // null.
                    underAsset = UnderAssetSelected ?? string.Empty;

                    // The three segment checks are separate ifs, not else-ifs. Each compares a
                    // with a different enum name, so at most the one that matches does any work.
                    if (a == Order.ScripSegment.Derivative.ToString())
                    {
                        // This ladder only chooses keys and the strike flag; the queries below
                        // test IntrTypeSelected again to pick their filter. FutIndex and FutStock
                        // differ only in the first key, and neither sets a second key because the
                        // futures query does not filter on INSTRUMENT.
                        if (IntrTypeSelected == Order.DervInstrumentType.FutIndex.ToString())
                        {
                            requestType = b.wn.슴슱();
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == Order.DervInstrumentType.FutStock.ToString())
                        {
                            requestType = b.wn.슴쌄();
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == Order.DervInstrumentType.CallIndex.ToString())
                        {
                            // CallIndex and PutIndex share the first key and differ only in the
                            // second; CallStock and PutStock pair the same way. The first key
                            // separates index from stock, and the second separates call from put.
                            requestType = b.wn.슴슭();
                            requestType2 = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.DervInstrumentType.CallStock.ToString())
                        {
                            requestType = b.wn.슴슪();
                            requestType2 = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.DervInstrumentType.PutIndex.ToString())
                        {
                            requestType = b.wn.슴슭();
                            requestType2 = b.wn.슴싈();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.DervInstrumentType.PutStock.ToString())
                        {
                            requestType = b.wn.슴슪();
                            requestType2 = b.wn.슴싈();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.DervInstrumentType.PairOption.ToString())
                        {
                            // PairOption records are matched on ComplexInstrumentType 15 rather
                            // than on the key fields, so requestType stays empty for this case.
                            complexType = 15;
                            StrikePriceEnable = true;
                        }

                        // The list is reset before filling, so dates from an earlier segment,
                        // asset or type never mix in. The same instance is kept when it exists.
                        if (ExpDateLst == null)
                            ExpDateLst = new ObservableCollection<string>();
                        else
                            ExpDateLst.Clear();

                        // PairOption, futures and everything else take three different queries. An
                        // unmatched instrument type also falls into the last branch, where it runs
                        // with both keys still empty.
                        if (IntrTypeSelected == Order.DervInstrumentType.PairOption.ToString())
                        {
                            // Only complex type 15 and the asset are filtered here. If
                            // SelectedSeriesType equals the value that keeps only type 5, the loop
                            // rejects every record, so the list ends up empty and the reset path
                            // below runs.
                            var deriDictLst =
                                MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>()
                                .OrderBy(Record => Record.ExpiryDate)
                                .Where(Record => Record.ComplexInstrumentType == complexType && Record.UnderlyingAsset == underAsset)
                                .Select(_ => _);

                            // The query is lazy, so the OrderBy and Where run here, once, as the
                            // loop enumerates the master dictionary.
                            foreach (var record in deriDictLst)
                            {
                                // skip weeklyoption masterfileExpDateLst
                                if (!WeeklySeriesChk && record.ContractType == weeklyContractType)
                                    continue;

                                // The two series checks exclude each other. With the first choice,
                                // a type-5 record is skipped; with the second, a type-15 record is
                                // skipped; with any other value, both checks pass.
                                if (SelectedSeriesType == b.wn.쌢싓() && record.ComplexInstrumentType == seriesComplexType)
                                    continue;
                                if (SelectedSeriesType == b.wn.시슭() && record.ComplexInstrumentType != seriesComplexType)
                                    continue;

                                // The master text is parsed with one exact format and written back
                                // in a second format. That intermediate string is what the
                                // duplicate check and the later sort compare.
                                expDateStr = DateTime.ParseExact(record.ExpiryDate, b.wn.슭싐(), CultureInfo.InvariantCulture).ToString(b.wn.싉슨());

                                // Many contracts share an expiry. For example, three strikes that
                                // expire the same day yield one entry, because the second and
                                // third find the string already present.
                                if (!ExpDateLst.Contains(expDateStr))
                                    ExpDateLst.Add(expDateStr);
                            }
                        }
                        else if (IntrTypeSelected == Order.DervInstrumentType.FutIndex.ToString()
                            || IntrTypeSelected == Order.DervInstrumentType.FutStock.ToString())
                        {
                            // Ordering by UnderlyingPriceInINR only sets the order in which dates
                            // are first added. The list is sorted again after the loop, so that
                            // order is not the one shown.
                            var deriDictLst =
                                MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>()
                                .OrderBy(Record => Record.UnderlyingPriceInINR)
                                .Where(Record => Record.Unknown == requestType && Record.UnderlyingAsset == underAsset)
                                .Select(_ => _);
                            foreach (var record in deriDictLst)
                            {
                                // skip weeklyoption masterfileExpDateLst
                                if (!WeeklySeriesChk && record.ContractType == weeklyContractType)
                                    continue;

                                if (SelectedSeriesType == b.wn.쌢싓() && record.ComplexInstrumentType == seriesComplexType)
                                    continue;
                                if (SelectedSeriesType == b.wn.시슭() && record.ComplexInstrumentType != seriesComplexType)
                                    continue;
                                expDateStr = DateTime.ParseExact(record.ExpiryDate, b.wn.슭싐(), CultureInfo.InvariantCulture).ToString(b.wn.싉슨());

                                if (!ExpDateLst.Contains(expDateStr))
                                    ExpDateLst.Add(expDateStr);
                            }
                        }
                        else
                        {
                            // Options are filtered on both keys, so a call query never returns put
                            // records for the same asset. The strike ordering, like the other
                            // query orders, is replaced by the later sort.
                            var deriDictLst =
                                MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>()
                                .OrderBy(Record => Record.StrikePrice)
                                .Where(Record => Record.Unknown == requestType && Record.INSTRUMENT == requestType2 && Record.UnderlyingAsset == underAsset)
                                .Select(_ => _);

                            foreach (var record in deriDictLst)
                            {
                                // skip weeklyoption masterfileExpDateLst
                                if (!WeeklySeriesChk && record.ContractType == weeklyContractType)
                                    continue;

                                if (SelectedSeriesType == b.wn.쌢싓() && record.ComplexInstrumentType == seriesComplexType)
                                    continue;
                                if (SelectedSeriesType == b.wn.시슭() && record.ComplexInstrumentType != seriesComplexType)
                                    continue;
                                expDateStr = DateTime.ParseExact(record.ExpiryDate, b.wn.슭싐(), CultureInfo.InvariantCulture).ToString(b.wn.싉슨());

                                if (!ExpDateLst.Contains(expDateStr))
                                    ExpDateLst.Add(expDateStr);
                            }
                        }

                        // OrderBy compares the intermediate strings as text. The result follows
                        // the characters of that format, not the DateTime values.
                        var uDeriLst = new ObservableCollection<string>(ExpDateLst.OrderBy(_ => _));

                        // Each sorted string is parsed back with the intermediate format and
                        // written in the display format. A string that fails to parse throws into
                        // the catch below.
                        var lstClone = new ObservableCollection<string>();
                        foreach (var item in uDeriLst)
                            lstClone.Add(
                                DateTime.ParseExact(item, b.wn.싉슨(), CultureInfo.InvariantCulture).ToString(b.wn.슻쌂())
                                );

                        // The old instance is emptied before the property takes the new one, so
                        // anything still holding the old collection sees it empty.
                        ExpDateLst.Clear();
                        ExpDateLst = lstClone;

                        // The earliest entry in the text-sorted order becomes the selection. The
                        // null test always passes here, because lstClone was just assigned.
                        if (ExpDateLst != null && ExpDateLst.Count > 0)
                            ExpDateSelected = ExpDateLst[0];
                        else
                        {
                            // With no expiry there is nothing to pick a strike or scrip from. So
                            // the strike list is emptied, and the dependent selections are set to
                            // the value of b.wn.슱() or, for the code, zero.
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
                    // The currency ladder has five cases, against seven for derivatives. If none
                    // matches, no query runs, ExpDateLst stays empty and the reset path is taken.
                    if (a == Order.ScripSegment.Currency.ToString())
                    {
                        // Future, Call and Put all use the same first key; only Call and Put add a
                        // second key to tell calls from puts.
                        if (IntrTypeSelected == Order.CurrInstrumentType.Future.ToString())
                        {
                            requestType = b.wn.슴싗();
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == Order.CurrInstrumentType.Call.ToString())
                        {
                            requestType = b.wn.슴싗();
                            requestType2 = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.CurrInstrumentType.Put.ToString())
                        {
                            requestType = b.wn.슴싗();
                            requestType2 = b.wn.슴싈();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.CurrInstrumentType.PairOption.ToString())
                        {
                            // PairOption (15) and Straddle (28) only set complexType, which the
                            // third currency query matches on instead of the key fields.
                            complexType = 15;
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.CurrInstrumentType.Straddle.ToString())
                        {
                            complexType = 28;
                            StrikePriceEnable = true;
                        }

                        if (ExpDateLst == null)
                            ExpDateLst = new ObservableCollection<string>();
                        else
                            ExpDateLst.Clear();

                        // Currency records come from their own master dictionary and are cast to
                        // CurrencyMasterBase. The weekly and series filters and the date steps
                        // match the derivative path.
                        if (IntrTypeSelected == Order.CurrInstrumentType.Future.ToString())
                        {
                            var currDictLst =
                                MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>()
                                .OrderBy(Record => Record.UnderlyingPriceInINR)
                                .Where(Record => Record.Unknown == requestType && Record.UnderlyingAsset == underAsset)
                                .Select(_ => _);
                            foreach (var record in currDictLst)
                            {
                                // skip weeklyoption masterfileExpDateLst
                                if (!WeeklySeriesChk && record.ContractType == weeklyContractType)
                                    continue;

                                if (SelectedSeriesType == b.wn.쌢싓() && record.ComplexInstrumentType == seriesComplexType)
                                    continue;
                                if (SelectedSeriesType == b.wn.시슭() && record.ComplexInstrumentType != seriesComplexType)
                                    continue;
                                expDateStr = DateTime.ParseExact(record.ExpiryDate, b.wn.슭싐(), CultureInfo.InvariantCulture).ToString(b.wn.싉슨());

                                if (!ExpDateLst.Contains(expDateStr))
                                    ExpDateLst.Add(expDateStr);
                            }
                        }
                        else if (IntrTypeSelected == Order.CurrInstrumentType.Call.ToString()
                            || IntrTypeSelected == Order.CurrInstrumentType.Put.ToString())
                        {
                            // Call and Put share this query and are told apart only by
                            // requestType2 matching INSTRUMENT.
                            var currDictLst =
                                MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>()
                                .OrderBy(Record => Record.StrikePrice)
                                .Where(Record => Record.Unknown == requestType && Record.INSTRUMENT == requestType2 && Record.UnderlyingAsset == underAsset)
                                .Select(_ => _);
                            foreach (var record in currDictLst)
                            {
                                // skip weeklyoption masterfileExpDateLst
                                if (!WeeklySeriesChk && record.ContractType == weeklyContractType)
                                    continue;

                                if (SelectedSeriesType == b.wn.쌢싓() && record.ComplexInstrumentType == seriesComplexType)
                                    continue;
                                if (SelectedSeriesType == b.wn.시슭() && record.ComplexInstrumentType != seriesComplexType)
                                    continue;
                                expDateStr = DateTime.ParseExact(record.ExpiryDate, b.wn.슭싐(), CultureInfo.InvariantCulture).ToString(b.wn.싉슨());

                                if (!ExpDateLst.Contains(expDateStr))
                                    ExpDateLst.Add(expDateStr);
                            }
                        }
                        else if (IntrTypeSelected == Order.CurrInstrumentType.PairOption.ToString()
                            || IntrTypeSelected == Order.CurrInstrumentType.Straddle.ToString())
                        {
                            // Both complex types share this query, because complexType already
                            // holds 15 or 28. The series filter that keeps only type 5 empties the
                            // list here as well.
                            var currDictLst =
                                MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>()
                                .OrderBy(Record => Record.ExpiryDate)
                                .Where(Record => Record.ComplexInstrumentType == complexType && Record.UnderlyingAsset == underAsset)
                                .Select(_ => _);
                            foreach (var record in currDictLst)
                            {
                                // skip weeklyoption masterfileExpDateLst
                                if (!WeeklySeriesChk && record.ContractType == weeklyContractType)
                                    continue;

                                if (SelectedSeriesType == b.wn.쌢싓() && record.ComplexInstrumentType == seriesComplexType)
                                    continue;
                                if (SelectedSeriesType == b.wn.시슭() && record.ComplexInstrumentType != seriesComplexType)
                                    continue;
                                expDateStr = DateTime.ParseExact(record.ExpiryDate, b.wn.슭싐(), CultureInfo.InvariantCulture).ToString(b.wn.싉슨());

                                if (!ExpDateLst.Contains(expDateStr))
                                    ExpDateLst.Add(expDateStr);
                            }
                        }

                        // The sort, reformat, swap and selection steps repeat the derivative
                        // segment's steps, with the same text-order and failure behaviour.
                        var uCurrLst = new ObservableCollection<string>(ExpDateLst.OrderBy(_ => _));

                        var lstClone = new ObservableCollection<string>();
                        foreach (var item in uCurrLst)
                            lstClone.Add(
                                DateTime.ParseExact(item, b.wn.싉슨(), CultureInfo.InvariantCulture).ToString(b.wn.슻쌂())
                                );

                        ExpDateLst.Clear();
                        ExpDateLst = lstClone;

                        // An empty currency list, from no matches or an unhandled instrument type,
                        // resets the strike list and scrip fields the same way as for derivatives.
                        if (ExpDateLst != null && ExpDateLst.Count > 0)
                            ExpDateSelected = ExpDateLst[0];
                        else
                        {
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
                    // The commodity segment handles only Future, Call and Put. Any other
                    // instrument type gets no query and takes the reset path with an empty list.
                    if (a == Order.ScripSegment.Commodity.ToString())
                    {
                        if (IntrTypeSelected == Order.ZALVITROCommodityInstrumentType.Future.ToString())
                        {
                            requestType = b.wn.슱쌏();
                            // Only the commodity Future case clears SubIntrTypeSelected. The
                            // option cases leave it unchanged.
                            SubIntrTypeSelected = string.Empty;
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == Order.ZALVITROCommodityInstrumentType.Call.ToString())
                        {
                            requestType = b.wn.슱쌐();
                            requestType2 = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Order.ZALVITROCommodityInstrumentType.Put.ToString())
                        {
                            requestType = b.wn.슱쌐();
                            requestType2 = b.wn.슴싈();
                            StrikePriceEnable = true;
                        }

                        // Commodity records use Expiry rather than ExpiryDate and are cast to
                        // ZALVITROCommodityMasterBaseCO. A value of another type throws into the
                        // catch.
                        if (ExpDateLst == null)
                            ExpDateLst = new ObservableCollection<string>();
                        else
                            ExpDateLst.Clear();

                        if (IntrTypeSelected == Order.ZALVITROCommodityInstrumentType.Future.ToString())
                        {
                            var currDictLst =
                                MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Cast<ZALVITROCommodityMasterBaseCO>()
                                .OrderBy(Record => Record.UnderlyingPriceInINR)
                                .Where(Record => Record.Unknown == requestType && Record.UnderlyingAsset == underAsset)
                                .Select(_ => _);
                            // There is no weekly check in either commodity loop, so
                            // WeeklySeriesChk has no effect on commodity dates; only the series
                            // filter applies.
                            foreach (var record in currDictLst)
                            {
                                if (SelectedSeriesType == b.wn.쌢싓() && record.ComplexInstrumentType == seriesComplexType)
                                    continue;
                                if (SelectedSeriesType == b.wn.시슭() && record.ComplexInstrumentType != seriesComplexType)
                                    continue;
                                expDateStr = DateTime.ParseExact(record.Expiry, b.wn.슭싐(), CultureInfo.InvariantCulture).ToString(b.wn.싉슨());

                                if (!ExpDateLst.Contains(expDateStr))
                                    ExpDateLst.Add(expDateStr);
                            }
                        }
                        else if (IntrTypeSelected == Order.ZALVITROCommodityInstrumentType.Call.ToString()
                            || IntrTypeSelected == Order.ZALVITROCommodityInstrumentType.Put.ToString())
                        {
                            // The option query orders by the Expiry text, but as elsewhere the
                            // final order comes from the sort after the loop.
                            var currDictLst =
                                MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Cast<ZALVITROCommodityMasterBaseCO>()
                                .OrderBy(Record => Record.Expiry)
                                .Where(Record => Record.Unknown == requestType && Record.INSTRUMENT == requestType2 && Record.UnderlyingAsset == underAsset)
                                .Select(_ => _);
                            foreach (var record in currDictLst)
                            {
                                if (SelectedSeriesType == b.wn.쌢싓() && record.ComplexInstrumentType == seriesComplexType)
                                    continue;
                                if (SelectedSeriesType == b.wn.시슭() && record.ComplexInstrumentType != seriesComplexType)
                                    continue;
                                expDateStr = DateTime.ParseExact(record.Expiry, b.wn.슭싐(), CultureInfo.InvariantCulture).ToString(b.wn.싉슨());

                                if (!ExpDateLst.Contains(expDateStr))
                                    ExpDateLst.Add(expDateStr);
                            }
                        }

                        // The same two-stage reformat is applied here. Deduplication and sorting
                        // use the intermediate format, and ExpDateLst ends up in the display
                        // format.
                        var uCurrLst = new ObservableCollection<string>(ExpDateLst.OrderBy(_ => _));

                        var lstClone = new ObservableCollection<string>();
                        foreach (var item in uCurrLst)
                            lstClone.Add(
                                DateTime.ParseExact(item, b.wn.싉슨(), CultureInfo.InvariantCulture).ToString(b.wn.슻쌂())
                                );

                        ExpDateLst.Clear();
                        ExpDateLst = lstClone;

                        // On success the earliest text-sorted commodity expiry is selected;
                        // otherwise the strike list and scrip fields are reset as in the other
                        // segments.
                        if (ExpDateLst != null && ExpDateLst.Count > 0)
                            ExpDateSelected = ExpDateLst[0];
                        else
                        {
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
                // The error is logged and not rethrown, so the caller cannot tell a failed fill
                // from an empty one. Fields already changed before the failure keep their new
                // values.
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
        }
    }
}
