/*
 * Maps the order-entry form's current contract selection to a scrip identifier for the ZALVITRO
 * exchange by filtering the in-memory master contract dictionaries held in MasterSharedMemory.
 * ResolveScripId reads the selected exchange, segment, instrument type, expiry and strike
 * properties. It rewrites the expiry as text in a second format and the strike as a scaled
 * integer, then picks the derivative, currency or commodity dictionary by segment. The selection
 * properties, StkPrcLst and ScripIDColl must be filled in before the call, because they decide
 * whether any lookup runs. Errors are logged rather than thrown.
 */
using MarketWatch;
using System;
using System.Linq;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;
using SocketConnection;

namespace CommonFrontEnd.ViewModel.Order
{
    partial class OrderEntryVM : CommonFrontEnd.ViewModel.BaseViewModel
    {
        /// <summary>
        /// Resolves the scrip identifier for the current ZALVITRO selection (segment, instrument type,
        /// expiry, strike) and stores it in ScripIDSelected. The parameter is not read. When no
        /// branch matches, ScripIDSelected keeps its previous value.
        /// </summary>
        void ResolveScripId(object parameter)
        {
            // Everything runs inside one try, so any parse or conversion failure below jumps to
            // the catch, skips the assignment and leaves ScripIDSelected untouched.
            try
            {
                 // Stays empty when no expiry is selected, and the lookups then match only master
                 // records whose expiry text is also empty.
                 String expiryDate = string.Empty;
                // The lookup runs only when 쌓쌛 is false or 쌖슪 is zero; otherwise the method does
                // nothing.
                if ((!쌓쌛) || (쌖슪 == 0))
                {
                    if (!string.IsNullOrEmpty(ExpDateSelected))
                    {
                        // The selected expiry is parsed with the format from UtilityFx.L.슻쌂() and
                        // written back out with the format from UtilityFx.L.슭싐(), because master
                        // records are compared by exact string equality; text not in the first
                        // format throws FormatException and reaches the catch.
                        expiryDate = DateTime.ParseExact(ExpDateSelected, UtilityFx.L.슻쌂(), System.Globalization.CultureInfo.InvariantCulture).ToString(UtilityFx.L.슭싐());
                    }

                    // Only ZALVITRO selections are resolved, and any other exchange leaves
                    // ScripIDSelected as it was.
                    if (Selected_EXCH == CommonFrontEnd.Common.Enumerations.Order.Exchanges.ZALVITRO.ToString())
                    {
                        // The three segment checks are separate ifs, but since they compare one
                        // string against different values, at most one of them runs.
                        if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString())
                        {
                            if (IntrTypeSelected != CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.PairOption.ToString())
                            {
                                // A null or empty strike list skips the lookup, so the old
                                // identifier survives, while an empty ScripIDColl clears it
                                // instead. ScripIDColl only acts as a gate here; the match itself
                                // scans the master dictionary.
                                if (StkPrcLst != null && StkPrcLst.Count() > 0)
                                {
                                    // Strikes are stored as integers scaled by DecimalPoint: 72.5
                                    // with DecimalPoint 4 gives 725000. Convert.ToInt64 rounds to
                                    // the nearest value rather than truncating, so 1.15 with
                                    // DecimalPoint 2, which is 114.99999999999999 as a double,
                                    // still becomes 115.
                                    long strikePrice = Convert.ToInt64(Convert.ToDouble(StkPriceSelected) * Math.Pow(10, DecimalPoint));
                                    if (ScripIDColl != null && ScripIDColl.Count > 0)
                                    {
                                        // Every lookup also requires ComplexInstrumentType to equal 10.
                                        // FirstOrDefault returns null when nothing matches, so
                                        // ScripIDSelected can become null as well as empty.
                                        ScripIDSelected = MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Where(item => item.ScripSegment == ScripSelectedSegment
                                    && item.ComplexInstrumentType == 10
                                    && item.ExpiryDate == expiryDate
                                    && item.StrikePrice == strikePrice
                                    ).Select(item => item.ScripId).FirstOrDefault();
                                    }
                                    else
                                        ScripIDSelected = string.Empty;
                                }

                            }
                            else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.PairOption.ToString())
                            {
                                // A pair option passes the same StkPrcLst and ScripIDColl gates,
                                // and the same strike scaling, as the other derivative types
                                // before its lookup.
                                if (StkPrcLst != null && StkPrcLst.Count() > 0)
                                {
                                    // Pair options take their identifier from ScripId rather than ScripId;
                                    // otherwise the filter is the same as for the other derivative
                                    // types.
                                    long strikePrice = Convert.ToInt64(Convert.ToDouble(StkPriceSelected) * Math.Pow(10, DecimalPoint));
                                    if (ScripIDColl != null && ScripIDColl.Count > 0)
                                    {
                                        // When several records satisfy the filter, FirstOrDefault
                                        // takes whichever one the dictionary enumerates first, and
                                        // the order of Dictionary values is not a documented sort.
                                        ScripIDSelected = MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Where(item => item.ScripSegment == ScripSelectedSegment
                                    && item.ComplexInstrumentType == 10
                                    && item.ExpiryDate == expiryDate
                                    && item.StrikePrice == strikePrice
                                    ).Select(item => item.ScripId).FirstOrDefault();
                                    }
                                    else
                                        ScripIDSelected = string.Empty;
                                }

                            }
                        }
                        // Currency contracts are looked up in the currency master dictionary with
                        // the same four-field filter.
                        if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString())
                        {
                            // Instrument types other than Future, Call, Put, PairOption and
                            // Straddle fall through without touching ScripIDSelected. Futures also
                            // go through the strike comparison, so StkPriceSelected must scale to
                            // the strike stored on the future's record.
                            if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Future.ToString() || IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Call.ToString() || IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Put.ToString())
                            {
                                if (StkPrcLst != null && StkPrcLst.Count() > 0)
                                {
                                    long strikePrice = Convert.ToInt64(Convert.ToDouble(StkPriceSelected) * Math.Pow(10, DecimalPoint));
                                    if (ScripIDColl != null && ScripIDColl.Count > 0)
                                    {
                                        ScripIDSelected = MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Where(item => item.ScripSegment == ScripSelectedSegment
                                        && item.ComplexInstrumentType == 10
                                        && item.ExpiryDate == expiryDate
                                        && item.StrikePrice == strikePrice
                                        ).Select(item => item.ScripId).FirstOrDefault();
                                    }
                                    else
                                        ScripIDSelected = string.Empty;
                                }

                            }
                            else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.PairOption.ToString() || IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Straddle.ToString())
                            {
                                if (StkPrcLst != null && StkPrcLst.Count() > 0)
                                {
                                    long strikePrice = Convert.ToInt64(Convert.ToDouble(StkPriceSelected) * Math.Pow(10, DecimalPoint));
                                    if (ScripIDColl != null && ScripIDColl.Count > 0)
                                    {
                                        // Pair options and straddles in currency read ScripId, in the
                                        // same way as derivative pair options.
                                        ScripIDSelected = MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Where(item => item.ScripSegment == ScripSelectedSegment
                                        && item.ComplexInstrumentType == 10
                                        && item.ExpiryDate == expiryDate
                                        && item.StrikePrice == strikePrice
                                        ).Select(item => item.ScripId).FirstOrDefault();
                                    }
                                    else
                                        ScripIDSelected = string.Empty;
                                }


                            }


                        }
                        // The commodity lookup matches the reformatted expiry text against the
                        // record's Expiry field instead of ExpiryDate.
                        if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                        {
                            if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ZALVITROCommodityInstrumentType.Future.ToString() || IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ZALVITROCommodityInstrumentType.Call.ToString() || IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ZALVITROCommodityInstrumentType.Put.ToString())
                            {
                                // Commodity contracts have no pair-option branch, and their
                                // identifier comes from ScripDesc.
                                if (StkPrcLst != null && StkPrcLst.Count() > 0)
                                {
                                    long strikePrice = Convert.ToInt64(Convert.ToDouble(StkPriceSelected) * Math.Pow(10, DecimalPoint));
                                    // As in the other segments, a filled strike list with an empty
                                    // ScripIDColl sets an empty string, not null.
                                    if (ScripIDColl != null && ScripIDColl.Count > 0)
                                    {
                                        ScripIDSelected = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Where(item => item.ScripSegment == ScripSelectedSegment
                                    && item.ComplexInstrumentType == 10
                                    && item.Expiry == expiryDate
                                    && item.StrikePrice == strikePrice
                                    ).Select(item => item.ScripDesc).FirstOrDefault();
                                    }
                                    else
                                        ScripIDSelected = string.Empty;
                                }

                            }
                        }

                    }
                }
            }
            catch (Exception e)
            {
                // The exception is logged with -1 and the text from UtilityFx.L.슱() and then
                // swallowed, so callers cannot tell a failed lookup from an unchanged one.
                ExceptionUtility.LogError(e, -1, UtilityFx.L.슱());
            }
        }



    }
}
