/*
 * Fills the order-entry strike-price list from the ZALVITRO master dictionaries in
 * MasterSharedMemory. The segment string passed in picks the dictionary, and the selected
 * instrument type, underlying asset and expiry pick the records. The instrument type sets
 * StrikePriceEnable and either an option-type value or a ComplexInstrumentType number that filters
 * the records; the weekly-series check and the series type then drop more records. Matching
 * strikes are added in ascending order as strings and the first becomes StkPriceSelected, while an
 * empty result resets the scrip selection fields instead. For types without strikes the list is
 * emptied, and for futures SEG_CHNG is called; any exception is logged and swallowed.
 */
using 슥;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;

namespace CommonFrontEnd.ViewModel.Order
{
    internal partial class OrderEntryVM : CommonFrontEnd.ViewModel.BaseViewModel 
    {
        /// <summary>
        /// Rebuilds StkPrcLst for the segment named by ex and the current instrument type,
        /// underlying and expiry, then selects the first strike. Only the ZALVITRO exchange is handled;
        /// for any other exchange the list and selection are left untouched.
        /// </summary>
        void LoadStrikePrices(String ex)
        {
            try
            {
                #region ZALVITRO
                // Selected_EXCH is compared as a string with the enum name, so the match is exact
                // and case-sensitive; any other value, null included, skips the whole body.
                if (Selected_EXCH == CommonFrontEnd.Common.Enumerations.Order.Exchanges.ZALVITRO.ToString())
                {
                    string ll_inst = string.Empty;
                    // Option_value stays empty unless a call or put type is chosen, and the
                    // option-type queries compare each record's OptionType against it.
                    string Option_value = string.Empty;
                    string underAsset = string.Empty;
                    string expDate = string.Empty;
                    // Read once before any loop; records whose ContractType equals this value are
                    // dropped unless WeeklySeriesChk is set.
                    string weeklyContractType = b.wn.싏싐();
                    // Instrument_type stays 0 unless a pair option or straddle sets it, and it is
                    // used only as the ComplexInstrumentType filter in those queries.
                    long Instrument_type = 0;
                    // The series-type filters below compare each record's ComplexInstrumentType
                    // with this value of 5.
                    int yLineCount = 5;
                    
                    // Null selections become empty strings, so the queries then match only records
                    // whose UnderlyingAsset or expiry field is itself empty.
                    underAsset = UnderAssetSelected != null ? UnderAssetSelected : string.Empty;
                    expDate = ExpDateSelected != null ? ExpDateSelected : string.Empty;
                  

                    // The three segment checks are separate ifs, but ex is tested for equality
                    // against three different enum names, so at most one of them runs.
                    if (ex == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString())
                    {
                        // Each recognised instrument type sets StrikePriceEnable. If
                        // IntrTypeSelected matches none of them, the flag keeps its value from an
                        // earlier call, and that value decides which branch below runs.
                        if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.FutIndex.ToString())
                        {
                            ll_inst = b.wn.슴슱();
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.FutStock.ToString())
                        {
                            ll_inst = b.wn.슴쌄();
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.CallIndex.ToString())
                        {
                            ll_inst = b.wn.슴슭();
                            Option_value = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.CallStock.ToString())
                        {
                            ll_inst = b.wn.슴슪();
                            Option_value = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.PutIndex.ToString())
                        {
                            ll_inst = b.wn.슴슭();
                            Option_value = b.wn.슴싈();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.PutStock.ToString())
                        {
                            ll_inst = b.wn.슴슪();
                            Option_value = b.wn.슴싈();
                            StrikePriceEnable = true;

                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.PairOption.ToString())
                        {
                            // Pair options are selected by ComplexInstrumentType 15 rather than by
                            // option type, so Option_value stays empty on this path.
                            Instrument_type = 15;
                            StrikePriceEnable = true;
                        }

                        if (StrikePriceEnable)
                        {
                            // The existing collection is cleared rather than replaced, so anything
                            // bound to StkPrcLst gets Clear and Add notifications on the same
                            // instance; a new collection is created only when none exists yet.
                            if (StkPrcLst == null)                            
                                StkPrcLst = new ObservableCollection<string>();                            
                            else                            
                                StkPrcLst.Clear();
                            
                            if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.PairOption.ToString())
                            {
                                // Records are sorted by StrikePrice before filtering, so strikes
                                // are added in ascending order: strikes 150, 100 and 120 come out
                                // as 100, 120, 150. Every dictionary value must cast to
                                // DerivativeMasterBase, or the Cast throws and the catch ends the
                                // method.
                                foreach (CommonFrontEnd.SharedMemories.DerivativeMasterBase line in MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<CommonFrontEnd.SharedMemories.DerivativeMasterBase>().OrderBy(i => i.StrikePrice).Where(i => i.ComplexInstrumentType == Instrument_type && i.UnderlyingAsset == underAsset && i.ExpiryDate == expDate).Select(i=>i))
                                {
                                    // With WeeklySeriesChk off, weekly-contract records are
                                    // skipped; with it on, they are kept alongside the others.
                                    if (!WeeklySeriesChk && line.ContractType == weeklyContractType)
                                    {
                                        continue;
                                    }
                                    // Under the b.wn.쌢싓() series type, records with
                                    // ComplexInstrumentType 5 are dropped. Under b.wn.시슭(), only
                                    // those records are kept, and any other series type keeps both
                                    // kinds.
                                    if (SelectedSeriesType == b.wn.쌢싓() && line.ComplexInstrumentType == yLineCount)
                                    {
                                        continue; 
                                    }

                                    // This loop only sees records with ComplexInstrumentType 15,
                                    // so when this series type is selected every record is skipped
                                    // and the list ends up empty.
                                    if (SelectedSeriesType == b.wn.시슭() && line.ComplexInstrumentType != yLineCount)
                                    {
                                        continue; 
                                    }
                                    // The strike is formatted to 2 decimals, parsed back with
                                    // Convert.ToDecimal and turned into a string. Text that does
                                    // not parse throws; the catch logs it and leaves the list
                                    // part-filled with no strike selected.
                                    StkPrcLst.Add(Convert.ToString(
                                                                    Convert.ToDecimal(
                                                               CommonFunctions.DisplayInDecimalFormatTouch(
                                                               line.StrikePrice, 2))));
                                }
                            }
                            else if (IntrTypeSelected != CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.FutIndex.ToString()
                                    && IntrTypeSelected != CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.FutStock.ToString())
                            {
                                // Call and put types query by OptionType against Option_value,
                                // then apply the same weekly and series-type filters as the
                                // pair-option loop.
                                foreach (var line in MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<CommonFrontEnd.SharedMemories.DerivativeMasterBase>().OrderBy(i => i.StrikePrice).Where(i => i.OptionType == Option_value && i.UnderlyingAsset == underAsset && i.ExpiryDate == expDate).Select(i=> i))
                                {
                                    if (!WeeklySeriesChk && line.ContractType == weeklyContractType)
                                    {
                                        continue;
                                    }

                                    if (SelectedSeriesType == b.wn.쌢싓() && line.ComplexInstrumentType == yLineCount)
                                    {
                                        continue; 
                                    }
                                    
                                    if (SelectedSeriesType == b.wn.시슭() && line.ComplexInstrumentType != yLineCount)
                                    {
                                        continue; 
                                    }

                                    StkPrcLst.Add(Convert.ToString(
                                                               Convert.ToDecimal(
                                                               CommonFunctions.DisplayInDecimalFormatTouch(
                                                               line.StrikePrice, 2))));
                                }
                            }
                            // The lowest strike becomes the selection. StkPrcLst was created or
                            // cleared above, so only Count decides which branch runs.
                            if (StkPrcLst != null && StkPrcLst.Count > 0)                            
                                StkPriceSelected = StkPrcLst[0];                            
                            else
                            {
                                // With no matching strike, the strike and all scrip fields are
                                // reset together, so no scrip from the previous selection stays
                                // selected.
                                StkPriceSelected = b.wn.슱();
                                ScripSymSelected = b.wn.슱();
                                ScripIDSelected = b.wn.슱();
                                ScripCodeSelected = 0;
                                InstrumentName = b.wn.슱();
                            }                            
                        }
                        else
                        {
                            // Types without strikes still get an empty list and a reset strike, so
                            // a strike from an earlier option selection cannot carry over.
                            if (StkPrcLst == null)                            
                                StkPrcLst = new ObservableCollection<string>();                            
                            else                            
                                StkPrcLst.Clear();                            
                            StkPriceSelected = b.wn.슱();
                            // Only the two future types trigger SEG_CHNG. A type that matched no
                            // branch while the flag was already false just gets the emptied list.
                            if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.FutIndex.ToString() || IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.FutStock.ToString())
                            {                                
                                // Calling the below event to update the Scrips List
                                SEG_CHNG(ex);
                            }
                        }
                    }
                    // Currency follows the derivative path but reads
                    // objMasterCurrencyDictBaseZALVITRO and formats strikes to 4 decimals instead
                    // of 2.
                    if (ex == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString())
                    {
                        // Every currency type gets the same ll_inst value; the option type, or the
                        // ComplexInstrumentType value 15 or 28, is what separates their records.
                        if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Future.ToString())
                        {
                            ll_inst = b.wn.슴싗();
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Call.ToString())
                        {
                            ll_inst = b.wn.슴싗();
                            Option_value = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Put.ToString())
                        {
                            ll_inst = b.wn.슴싗();
                            Option_value = b.wn.슴싈();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.PairOption.ToString())
                        {
                            Instrument_type = 15;
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Straddle.ToString())
                        {
                            // Straddles are selected by ComplexInstrumentType 28 and share the
                            // pair-option loop below.
                            Instrument_type = 28;
                            StrikePriceEnable = true;
                        }

                        if (StrikePriceEnable)
                        {
                            if (StkPrcLst== null)                            
                                StkPrcLst = new ObservableCollection<string>();                            
                            else                            
                                StkPrcLst.Clear();
                            // Only Call and Put query by option type. If the flag is left true
                            // while the type matched none of the branches, neither loop runs, so
                            // the list stays empty and the scrip fields are reset.
                            if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Call.ToString()
                                 || IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Put.ToString())
                            {
                                // Values must cast to CurrencyMasterBase. As in the derivative
                                // path, sorting by StrikePrice first makes the list ascending.
                                foreach (var line in MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CommonFrontEnd.SharedMemories.CurrencyMasterBase>().OrderBy(i => i.StrikePrice).Where(i => i.OptionType == Option_value && i.UnderlyingAsset == underAsset && i.ExpiryDate == expDate).Select(i=>i))
                                {
                                    if (!WeeklySeriesChk && line.ContractType == weeklyContractType)
                                    {
                                        continue;
                                    }

                                    if (SelectedSeriesType == b.wn.쌢싓() && line.ComplexInstrumentType == yLineCount)
                                    {
                                        continue; 
                                    }
                                    
                                    if (SelectedSeriesType == b.wn.시슭() && line.ComplexInstrumentType != yLineCount)
                                    {
                                        continue; 
                                    }

                                    // Strikes are formatted with 4 decimal places here, so the
                                    // list text carries more precision than the derivative and
                                    // commodity lists.
                                    StkPrcLst.Add(Convert.ToString(Convert.ToDecimal(CommonFunctions.DisplayInDecimalFormatTouch(line.StrikePrice, 4))));
                                }
                            }
                            else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.PairOption.ToString()
                                     || IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Straddle.ToString())
                            {
                                // Pair options (15) and straddles (28) are matched on
                                // ComplexInstrumentType. With the b.wn.시슭() series type, which
                                // keeps only records with value 5, no record passes this loop.
                                foreach (var line in MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CommonFrontEnd.SharedMemories.CurrencyMasterBase>().OrderBy(i => i.StrikePrice).Where(i => i.ComplexInstrumentType == Instrument_type && i.UnderlyingAsset == underAsset && i.ExpiryDate == expDate).Select(i=>i))
                                {
                                    if (!WeeklySeriesChk && line.ContractType == weeklyContractType)
                                    {
                                        continue;
                                    }

                                    if (SelectedSeriesType == b.wn.쌢싓() && line.ComplexInstrumentType == yLineCount)
                                    {
                                        continue; 
                                    }

                                    if (SelectedSeriesType == b.wn.시슭() && line.ComplexInstrumentType != yLineCount)
                                    {
                                        continue; 
                                    }

                                    StkPrcLst.Add(Convert.ToString(Convert.ToDecimal(CommonFunctions.DisplayInDecimalFormatTouch(line.StrikePrice, 4))));
                                }
                            }
                            // Same rule as the derivative path: the lowest strike is selected, or
                            // everything is reset when nothing matched.
                            if (StkPrcLst != null && StkPrcLst.Count > 0)                            
                                StkPriceSelected = StkPrcLst[0];                            
                            else
                            {
                                StkPriceSelected = b.wn.슱();
                                ScripSymSelected = b.wn.슱();
                                ScripIDSelected = b.wn.슱();
                                ScripCodeSelected =0;
                                InstrumentName = b.wn.슱();
                            }
                        }
                        else
                        {
                            // Currency futures also empty the list and reset the strike before
                            // SEG_CHNG refreshes the scrips.
                            if (StkPrcLst == null)                            
                                StkPrcLst = new ObservableCollection<string>();                            
                            else                            
                                StkPrcLst.Clear();                            
                            StkPriceSelected = b.wn.슱();
                            if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Future.ToString())
                            {
                                // Calling the below event to update the Scrips List
                                SEG_CHNG(ex);
                            }

                        }
                    }
                    // Commodity has no pair-option or straddle types. It reads
                    // objMasterCommodityDictBaseZALVITRO and compares the record's Expiry field
                    // rather than ExpiryDate.
                    if (ex == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                    {
                        if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ZALVITROCommodityInstrumentType.Future.ToString())
                        {
                            // Choosing a commodity future also clears SubIntrTypeSelected; call
                            // and put leave it unchanged.
                            ll_inst = b.wn.슱쌏();
                            SubIntrTypeSelected = string.Empty;
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ZALVITROCommodityInstrumentType.Call.ToString())
                        {
                            ll_inst = b.wn.슱쌐();
                            Option_value = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ZALVITROCommodityInstrumentType.Put.ToString())
                        {
                            ll_inst = b.wn.슱쌐();
                            Option_value = b.wn.슴싈();
                            StrikePriceEnable = true;
                        }

                        if (StrikePriceEnable)
                        {
                            if (StkPrcLst == null)                            
                                StkPrcLst = new ObservableCollection<string>();                            
                            else                            
                                StkPrcLst.Clear();
                            if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ZALVITROCommodityInstrumentType.Call.ToString()
                                || IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ZALVITROCommodityInstrumentType.Put.ToString())
                            {
                                // A null dictionary value passes the Cast, so the query drops null
                                // records, and records with an empty OptionType, before comparing
                                // fields. WeeklySeriesChk is not consulted in this loop, so weekly
                                // contracts are kept.
                                foreach (var line in MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Cast<CommonFrontEnd.SharedMemories.ZALVITROCommodityMasterBaseCO>().OrderBy(i => i.StrikePrice).Where(i=> i !=null && !String.IsNullOrEmpty(i.OptionType) && i.OptionType == Option_value && i.UnderlyingAsset == underAsset && i.Expiry == expDate).Select(i=>i))
                                {
                                    // The same series-type filters apply as in the other segments,
                                    // tested against ComplexInstrumentType 5.
                                    if (SelectedSeriesType == b.wn.쌢싓() && line.ComplexInstrumentType == yLineCount)
                                        continue; 
                                    
                                    if (SelectedSeriesType == b.wn.시슭() && line.ComplexInstrumentType != yLineCount)
                                        continue; 
                                    // Commodity strikes are formatted to 2 decimals, like
                                    // derivatives, before the decimal round trip.
                                    StkPrcLst.Add(Convert.ToString(Convert.ToDecimal(CommonFunctions.DisplayInDecimalFormatTouch(line.StrikePrice, 2))));
                                }
                            }
                            // The first, lowest strike is selected; an empty result clears the
                            // strike and scrip fields and sets ScripCodeSelected to 0.
                            if (StkPrcLst != null && StkPrcLst.Count > 0)                            
                                StkPriceSelected = StkPrcLst[0];                            
                            else
                            {
                                StkPriceSelected = b.wn.슱();
                                ScripSymSelected = b.wn.슱();
                                ScripIDSelected = b.wn.슱();
                                ScripCodeSelected = 0;
                                InstrumentName = b.wn.슱();
                            }
                        }
                        else
                        {
                            // Commodity futures empty the list and reset the strike so that no
                            // option strike lingers, then SEG_CHNG reloads the scrips.
                            if (StkPrcLst == null)                            
                                StkPrcLst = new ObservableCollection<string>();                            
                            else                            
                                StkPrcLst.Clear();                            
                            StkPriceSelected = b.wn.슱();
                            if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ZALVITROCommodityInstrumentType.Future.ToString())
                            {
                                // Calling the below event to update the Scrips List
                                SEG_CHNG(ex);
                            }
                        }
                    }
                }
                #endregion
            }
            catch(Exception e)
            {
                // Errors are logged with -1 and the b.wn.슱() value and are not rethrown, so
                // callers see no failure and any fields set before the exception keep their new
                // values.
                CommonFrontEnd.Common.ExceptionUtility.LogError(e, -1, b.wn.슱());
            }
        }
    }
}
