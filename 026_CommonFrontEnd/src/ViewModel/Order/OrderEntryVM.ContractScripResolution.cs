/*
 * Maps the instrument choices on the order entry screen (underlying, expiry, strike, instrument
 * type and series options) to one ZALVITRO contract token. It then copies that contract's code, ID
 * and name back into the view model. A ContractFilter is built from the selections. A branch for
 * each segment then picks the master dictionary (derivative, currency or commodity), the match
 * predicate and how the strike is scaled. The first candidate that passes the weekly and
 * series-type checks supplies the token, which is then looked up in objScripMasterDictAll.
 * StrikePriceEnable is set from the instrument type before any search runs, so it changes even
 * when no contract is found.
 */
using 슥;
using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;
using System;
using System.Linq;

namespace CommonFrontEnd.ViewModel.Order
{
    internal partial class OrderEntryVM : CommonFrontEnd.ViewModel.BaseViewModel
    {
        #region Methods
        /// <summary>
        /// Resolves the contract token for the current ZALVITRO selection in the given segment, then
        /// copies its scrip code, scrip ID and name into the view model. If nothing matches, the
        /// selected scrip fields keep their previous values.
        /// </summary>
        private void ResolveSelectedContract(string segment)
        {
            // Any exception is caught below and logged, for example an OverflowException when
            // Convert.ToInt64 gets a very large strike. Values already assigned before the throw,
            // such as StrikePriceEnable, are not rolled back.
            try
            {
                // Only ZALVITRO selections are resolved here; for any other exchange the method changes
                // nothing.
                if (Selected_EXCH == CommonFrontEnd.Common.Enumerations.Order.Exchanges.ZALVITRO.ToString())
                {
                    // The filter starts with every text field empty and ComplexInstrumentType 0.
                    // Each segment branch fills only the fields its predicate needs, so any field
                    // not filled stays empty during the search; for example, InstrumentType stays
                    // empty for a pair option.
                    var filter = new ContractFilter();
                    filter.InstrumentType = string.Empty;
                    filter.OptionType = string.Empty;
                    filter.UnderlyingAsset = string.Empty;
                    filter.ExpiryDate = string.Empty;
                    filter.StrikePrice = string.Empty;
                    // Read once and compared with each candidate's ContractType. In the derivative
                    // and currency searches, a candidate with this contract type is skipped unless
                    // WeeklySeriesChk is set. The commodity searches do not make this check.
                    var weeklyContractType = b.wn.싏싐();
                    filter.ComplexInstrumentType = 0;
                    // Used by the series-type checks in every search loop. One SelectedSeriesType
                    // value skips candidates whose ComplexInstrumentType is 5, another keeps only
                    // those, and any other series type applies neither check.
                    var complexInstrumentType = 5;
                    // Stays 0 when no candidate passes the checks, or when the instrument type
                    // starts no search. In that case the final ContainsKey check decides whether
                    // anything is copied.
                    var contractToken = 0L;
                    string scripId = string.Empty;
                    string scripName = string.Empty;

                    // A null selection becomes an empty string, so the filter never holds null.
                    // The strike is still raw text at this point; only the option and
                    // complex-contract branches rescale it before searching.
                    filter.UnderlyingAsset = UnderAssetSelected ?? string.Empty;

                    filter.ExpiryDate = ExpDateSelected ?? string.Empty;

                    filter.StrikePrice = StkPriceSelected ?? string.Empty;


                    // The segment is compared with enum names as strings. The three segment blocks
                    // are separate ifs, but a given segment string can equal only one of these
                    // names.
                    if (segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString())
                    {
                        // Futures disable strike entry and options enable it. Each case fills
                        // InstrumentType, and OptionType as well for calls and puts, with values
                        // from b.wn.
                        if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.FutIndex.ToString())
                        {
                            filter.InstrumentType = b.wn.슴슱();
                            StrikePriceEnable = false;

                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.FutStock.ToString())
                        {
                            filter.InstrumentType = b.wn.슴쌄();
                            StrikePriceEnable = false;

                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.CallIndex.ToString())
                        {
                            filter.InstrumentType = b.wn.슴슭();
                            filter.OptionType = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.CallStock.ToString())
                        {
                            filter.InstrumentType = b.wn.슴슪();
                            filter.OptionType = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.PutIndex.ToString())
                        {
                            filter.InstrumentType = b.wn.슴슭();
                            filter.OptionType = b.wn.슴싈();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.PutStock.ToString())
                        {
                            filter.InstrumentType = b.wn.슴슪();
                            filter.OptionType = b.wn.슴싈();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.PairOption.ToString())
                        {
                            // PairOption leaves InstrumentType and OptionType empty and sets
                            // ComplexInstrumentType to 15, which is the filter state
                            // MatchesComplexContract receives.
                            filter.ComplexInstrumentType = 15;
                            StrikePriceEnable = true;
                        }


                        // The search branch is chosen by instrument type again. A value that
                        // matched none of the cases above still fails both future comparisons in
                        // the next else-if, so it runs the option search with InstrumentType and
                        // OptionType empty.
                        if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.PairOption.ToString())
                        {
                            double optPrice;
                            // The strike text is scaled by 100 into an integer string, so
                            // "1234.55" becomes "123455". Empty or unparsable text leaves optPrice
                            // at 0 and gives "0". Convert.ToInt64 rounds to the nearest integer
                            // rather than truncating, so 0.29 * 100 = 28.999999999999996 still
                            // becomes 29. Parsing uses the current culture.
                            double.TryParse(filter.StrikePrice, out optPrice);
                            filter.StrikePrice = Convert.ToInt64(optPrice * 100).ToString();


                            // Candidates are visited in the dictionary's value order. The first
                            // one that survives the skip checks supplies the token, and break
                            // stops the search, so later matches are ignored.
                            foreach (var tokenScripMapping in MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>().Where(filter.MatchesComplexContract)
                                 .Select(QueryLambdas.Instance.SelectDerivative1))
                            {
                                // The three skip checks apply the weekly rule and the series-type
                                // rule described above. A candidate that fails any of them is
                                // passed over and the loop moves on to the next one.
                                if (!WeeklySeriesChk && tokenScripMapping.ContractType == weeklyContractType) continue;
                                if (SelectedSeriesType == b.wn.쌢싓() && tokenScripMapping.ComplexInstrumentType == complexInstrumentType) continue;
                                if (SelectedSeriesType == b.wn.시슭() && tokenScripMapping.ComplexInstrumentType != complexInstrumentType) continue;
                                contractToken = tokenScripMapping.ContractTokenNum;
                                break;
                            }
                        }
                        else if (IntrTypeSelected != CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.FutIndex.ToString() && IntrTypeSelected != CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.FutStock.ToString())
                        {
                            // Calls and puts use the same ×100 strike scaling as pair options, but
                            // search with MatchesOption, so InstrumentType and OptionType take
                            // part in the match.
                            double optPrice;
                            double.TryParse(filter.StrikePrice, out optPrice);
                            filter.StrikePrice = Convert.ToInt64(optPrice * 100).ToString();

                            foreach (var tokenScripMapping in MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>().Where(filter.MatchesOption)
                                 .Select(QueryLambdas.Instance.SelectDerivative2))
                            {
                                if (!WeeklySeriesChk && tokenScripMapping.ContractType == weeklyContractType) continue;
                                if (SelectedSeriesType == b.wn.쌢싓() && tokenScripMapping.ComplexInstrumentType == complexInstrumentType) continue;
                                if (SelectedSeriesType == b.wn.시슭() && tokenScripMapping.ComplexInstrumentType != complexInstrumentType) continue;

                                contractToken = tokenScripMapping.ContractTokenNum;

                                break;
                            }
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.FutIndex.ToString() || IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.DervInstrumentType.FutStock.ToString())
                        {
                            // The futures search never rescales the strike. The filter carries the
                            // raw selected text, or empty, into MatchesFuture.
                            foreach (var tokenScripMapping in MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>().Where(filter.MatchesFuture)
                                 .Select(QueryLambdas.Instance.SelectDerivative3))
                            {
                                if (!WeeklySeriesChk && tokenScripMapping.ContractType == weeklyContractType) continue;
                                if (SelectedSeriesType == b.wn.쌢싓() && tokenScripMapping.ComplexInstrumentType == complexInstrumentType) continue;
                                if (SelectedSeriesType == b.wn.시슭() && tokenScripMapping.ComplexInstrumentType != complexInstrumentType) continue;

                                contractToken = tokenScripMapping.ContractTokenNum;

                                break;
                            }
                        }

                        // The view model changes only when the token is a key in
                        // objScripMasterDictAll; otherwise code, ID and name keep their previous
                        // values. Each property is assigned only when its value differs, so a
                        // setter runs only on a real change.
                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(contractToken))
                        {
                            if (ScripCodeSelected != contractToken) ScripCodeSelected = contractToken;

                            scripId = MasterSharedMemory.objScripMasterDictAll[contractToken].ScripId;
                            if (ScripIDSelected != scripId) ScripIDSelected = scripId;

                            scripName = MasterSharedMemory.objScripMasterDictAll[contractToken].ScripName;
                            if (InstrumentName != scripName) InstrumentName = scripName;

                        }
                    }


                    // The currency block scales strikes by 10000 instead of 100 and searches the
                    // currency master. An instrument type matching none of its cases starts no
                    // search, so contractToken stays 0.
                    if (segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString())
                    {
                        if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Future.ToString())
                        {
                            filter.InstrumentType = b.wn.슴싗();
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Call.ToString())
                        {
                            filter.InstrumentType = b.wn.슴싗();
                            filter.OptionType = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Put.ToString())
                        {
                            filter.InstrumentType = b.wn.슴싗();
                            filter.OptionType = b.wn.슴싈();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.PairOption.ToString())
                        {
                            filter.ComplexInstrumentType = 15;
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Straddle.ToString())
                        {
                            // Straddle uses complex type 28 and shares the complex-contract search
                            // with PairOption, which uses 15.
                            filter.ComplexInstrumentType = 28;
                            StrikePriceEnable = true;
                        }

                        if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.PairOption.ToString()
                            || IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Straddle.ToString())
                        {
                            // The currency strike is scaled by 10000, so "82.2575" becomes
                            // "822575". A failed parse gives "0", and as above Convert.ToInt64
                            // rounds rather than truncates.
                            double optPrice;
                            double.TryParse(filter.StrikePrice, out optPrice);
                            filter.StrikePrice = Convert.ToInt64(optPrice * 10000).ToString();

                            foreach (var tokenScripMapping in MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>().Where(filter.MatchesComplexContract)
                                 .Select(QueryLambdas.Instance.SelectCurrency1))
                            {
                                if (!WeeklySeriesChk && tokenScripMapping.ContractType == weeklyContractType) continue;
                                if (SelectedSeriesType == b.wn.쌢싓() && tokenScripMapping.ComplexInstrumentType == complexInstrumentType) continue;
                                if (SelectedSeriesType == b.wn.시슭() && tokenScripMapping.ComplexInstrumentType != complexInstrumentType) continue;
                                contractToken = tokenScripMapping.ContractTokenNum;
                                break;
                            }
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Call.ToString() || IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Put.ToString())
                        {
                            // Currency calls and puts use the same ×10000 scaling, but match on
                            // InstrumentType and OptionType through MatchesOption.
                            double optPrice;
                            double.TryParse(filter.StrikePrice, out optPrice);
                            filter.StrikePrice = Convert.ToInt64(optPrice * 10000).ToString();

                            foreach (var tokenScripMapping in MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>().Where(filter.MatchesOption)
                                 .Select(QueryLambdas.Instance.SelectCurrency2))
                            {
                                if (!WeeklySeriesChk && tokenScripMapping.ContractType == weeklyContractType) continue;
                                if (SelectedSeriesType == b.wn.쌢싓() && tokenScripMapping.ComplexInstrumentType == complexInstrumentType) continue;
                                if (SelectedSeriesType == b.wn.시슭() && tokenScripMapping.ComplexInstrumentType != complexInstrumentType) continue;
                                contractToken = tokenScripMapping.ContractTokenNum;


                                break;
                            }

                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.CurrInstrumentType.Future.ToString())
                        {
                            // Currency futures search with the unscaled strike text, in the same
                            // way as derivative futures.
                            foreach (var tokenScripMapping in MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>().Where(filter.MatchesFuture)
                                 .Select(QueryLambdas.Instance.SelectCurrency3))
                            {
                                if (!WeeklySeriesChk && tokenScripMapping.ContractType == weeklyContractType) continue;
                                if (SelectedSeriesType == b.wn.쌢싓() && tokenScripMapping.ComplexInstrumentType == complexInstrumentType) continue;
                                if (SelectedSeriesType == b.wn.시슭() && tokenScripMapping.ComplexInstrumentType != complexInstrumentType) continue;
                                contractToken = tokenScripMapping.ContractTokenNum;


                                break;
                            }
                        }

                        // This repeats the derivative lookup: only a token found in the shared
                        // scrip master updates the code, ID and name.
                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(contractToken))
                        {
                            if (ScripCodeSelected != contractToken) ScripCodeSelected = contractToken;

                            scripId = MasterSharedMemory.objScripMasterDictAll[contractToken].ScripId;
                            if (ScripIDSelected != scripId) ScripIDSelected = scripId;

                            scripName = MasterSharedMemory.objScripMasterDictAll[contractToken].ScripName;
                            if (InstrumentName != scripName) InstrumentName = scripName;

                        }
                    }


                    // The commodity block scales option strikes by 100 and reads
                    // ContractTokenNumber rather than ContractTokenNum. It applies no weekly
                    // filter. An instrument type other than Future, Call or Put starts no search.
                    if (segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                    {
                        if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ZALVITROCommodityInstrumentType.Future.ToString())
                        {
                            filter.InstrumentType = b.wn.슱쌏();
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ZALVITROCommodityInstrumentType.Call.ToString())
                        {
                            filter.InstrumentType = b.wn.슱쌐();
                            filter.OptionType = b.wn.슴식();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ZALVITROCommodityInstrumentType.Put.ToString())
                        {
                            filter.InstrumentType = b.wn.슱쌐();
                            filter.OptionType = b.wn.슴싈();
                            StrikePriceEnable = true;
                        }


                        if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ZALVITROCommodityInstrumentType.Call.ToString() || IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ZALVITROCommodityInstrumentType.Put.ToString())
                        {
                            double optPrice;
                            double.TryParse(filter.StrikePrice, out optPrice);
                            // "4550.5" becomes "455050". Empty or unparsable text becomes "0".
                            filter.StrikePrice = Convert.ToInt64(optPrice * 100).ToString();


                            foreach (var tokenScripMapping in MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Cast<ZALVITROCommodityMasterBaseCO>().Where(filter.MatchesOption)
                                 .Select(QueryLambdas.Instance.SelectCommodity1))
                            {
                                // Only the series-type checks apply here; weekly commodity
                                // contracts are not excluded, whatever WeeklySeriesChk is.
                                if (SelectedSeriesType == b.wn.쌢싓() && tokenScripMapping.ComplexInstrumentType == complexInstrumentType) continue;
                                if (SelectedSeriesType == b.wn.시슭() && tokenScripMapping.ComplexInstrumentType != complexInstrumentType) continue;
                                contractToken = tokenScripMapping.ContractTokenNumber;


                                break;
                            }
                        }
                        else if (IntrTypeSelected == CommonFrontEnd.Common.Enumerations.Order.ZALVITROCommodityInstrumentType.Future.ToString())
                        {
                            // Commodity futures use MatchesFuture with the unscaled strike text,
                            // and the first candidate passing the series checks wins.
                            foreach (var tokenScripMapping in MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Cast<ZALVITROCommodityMasterBaseCO>().Where(filter.MatchesFuture)
                                  .Select(QueryLambdas.Instance.SelectCommodity2))
                            {
                                if (SelectedSeriesType == b.wn.쌢싓() && tokenScripMapping.ComplexInstrumentType == complexInstrumentType) continue;
                                if (SelectedSeriesType == b.wn.시슭() && tokenScripMapping.ComplexInstrumentType != complexInstrumentType) continue;
                                contractToken = tokenScripMapping.ContractTokenNumber;
                                break;
                            }

                        }

                        // The same guarded copy as in the other segments: the fields change only
                        // when the token is present in objScripMasterDictAll.
                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(contractToken))
                        {
                            if (ScripCodeSelected != contractToken) ScripCodeSelected = contractToken;

                            scripId = MasterSharedMemory.objScripMasterDictAll[contractToken].ScripId;
                            if (ScripIDSelected != scripId) ScripIDSelected = scripId;

                            scripName = MasterSharedMemory.objScripMasterDictAll[contractToken].ScripName;
                            if (InstrumentName != scripName) InstrumentName = scripName;
                        }
                    }

                }
            }
            catch (Exception ex)
            {
                // The error is logged with -1 and a value from b.wn, and the method then returns
                // normally. The caller cannot tell whether the selection was resolved.
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
        }
        #endregion
    }
}
