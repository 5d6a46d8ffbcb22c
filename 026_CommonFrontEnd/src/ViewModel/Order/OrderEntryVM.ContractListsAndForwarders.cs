/*
 * Rebuilds the contract-name and contract-token lists for the order entry form. It filters the
 * derivative, currency or commodity master dictionaries held in MasterSharedMemory by the selected
 * segment, instrument type, weekly-series checkbox and series type. Both lists are emptied and
 * filled together so that their entries stay aligned by position, and expiry dates are refilled
 * only after they are complete. The rest of this class part is thin glue: command handlers that
 * pass UI commands on to other OrderEntryVM or MainWindowVM methods, a few static fields, and
 * predicates. Each predicate compares a record with the currently selected client text or scrip
 * code at the moment it is evaluated.
 */
using 슥;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms.Integration;
using BroadcastReceiver;
using CommonDialog;
using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.Model.Profiling;
using Utilities;
using CommonFrontEnd.View.Order;
using System.Speech.Synthesis;
using System.Data;
using static CommonFrontEnd.Common.Enumerations.Order;

namespace CommonFrontEnd.ViewModel.Order
{
    using Resources = CommonFrontEnd.Resources;
    internal partial class OrderEntryVM : CommonFrontEnd.ViewModel.BaseViewModel
    {
        /// <summary>
        /// Rebuilds the contract name and code lists for segment parameter from the ZALVITRO master
        /// dictionaries; any exception is logged rather than rethrown, so a failure can leave the
        /// lists cleared or partly filled.
        /// </summary>
        private void RebuildScripLists(string segment)
        {
            try
            {
                // Both selection properties are reset before any filtering, so the previously
                // chosen contract is dropped even when no list is rebuilt. ScripCodeSelected
                // becomes 0, and that is the value the ScripCodeSelected predicates further down
                // then compare keys against.
                ScripCodeSelected = 0;
                ScripIDSelected = "";
                this.ClearRequiredFields();

                // Only ZALVITRO fills the lists; for any other exchange the selection is still cleared
                // above but ScripIDColl and ScripCodeList keep their old contents.
                if (Selected_EXCH == Enumerations.Order.Exchanges.ZALVITRO.ToString())
                {
                    // These locals start empty or zero on every call. instrumentType is set only
                    // when IntrTypeSelected matches one of the branch names below, so a type that
                    // matches none leaves it empty.
                    string instrumentType = string.Empty;
                    string optionType = string.Empty;
                    int complexInstrumentType = 0;
                    // iInst is the ComplexInstrumentType value that every series-type test below
                    // checks: the All series drops records equal to it, and the Complex series
                    // keeps only those records. Example: with SelectedSeriesType set to All, a
                    // record whose ComplexInstrumentType is 5 is skipped and one with 0 is added;
                    // with Complex the outcome is reversed; any other series type applies neither
                    // test.
                    Int32 iInst = 5;

                    // The three segment blocks are separate ifs, not else-ifs, but parameter can equal
                    // at most one segment name, so only one block runs.
                    if (segment == Enumerations.Order.ScripSegment.Derivative.ToString())
                    {
                        // Each derivative instrument type picks the instrumentType text that the
                        // futures and option loops match on. StrikePriceEnable is turned off for
                        // futures and on for options and pairs. Call and put of the same
                        // underlying kind map to the same instrumentType, OPTIDX or OPTSTK.
                        if (IntrTypeSelected == Enumerations.Order.DervInstrumentType.FutIndex.ToString())
                        {
                            instrumentType = FoConstants.FUTIDX.EnrichToString();
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == Enumerations.Order.DervInstrumentType.FutStock.ToString())
                        {
                            instrumentType = FoConstants.FUTSTK.EnrichToString();
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == Enumerations.Order.DervInstrumentType.CallIndex.ToString())
                        {
                            instrumentType = FoConstants.OPTIDX.EnrichToString();
                            optionType = FoConstants.OPTION_TYPE_CALL.EnrichToString();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Enumerations.Order.DervInstrumentType.CallStock.ToString())
                        {
                            instrumentType = FoConstants.OPTSTK.EnrichToString();
                            optionType = FoConstants.OPTION_TYPE_CALL.EnrichToString();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Enumerations.Order.DervInstrumentType.PutIndex.ToString())
                        {
                            instrumentType = FoConstants.OPTIDX.EnrichToString();
                            optionType = FoConstants.OPTION_TYPE_PUT.EnrichToString();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Enumerations.Order.DervInstrumentType.PutStock.ToString())
                        {
                            instrumentType = FoConstants.OPTSTK.EnrichToString();
                            optionType = FoConstants.OPTION_TYPE_PUT.EnrichToString();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Enumerations.Order.DervInstrumentType.PairOption.ToString())
                        {
                            // PairOption sets no instrumentType; its loop below names the four
                            // instrument kinds directly instead.
                            complexInstrumentType = 15;
                            StrikePriceEnable = true;
                        }

                        // Clearing an existing collection instead of replacing it keeps the same
                        // ObservableCollection instance, so anything already holding it sees it
                        // emptied through its change notifications. A new instance is created only
                        // when none exists yet.
                        if (ScripIDColl == null)
                            ScripIDColl = new ObservableCollection<string>();
                        else
                            ScripIDColl.Clear();

                        if (ScripCodeList == null)
                            ScripCodeList = new ObservableCollection<Int64>();
                        else
                            ScripCodeList.Clear();

                        // PairOption ignores instrumentType and takes every MT record of the four
                        // futures and options kinds, so one list mixes index and stock futures and
                        // options.
                        if (IntrTypeSelected == Enumerations.Order.DervInstrumentType.PairOption.ToString())
                        {
                            // The inner brackets keep the BestHab == MT test applied to all four
                            // instrument type comparisons.
                            foreach (var drBase in MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>().Where
                                (a => a.BestHab == Selected_ExchangeSegment.MT.ToString() &&
                                    (a.InstrumentType == DerivativeInstrumentType.FUTIDX.ToString() ||
                                    a.InstrumentType == DerivativeInstrumentType.FUTSTK.ToString() ||
                                    a.InstrumentType == DerivativeInstrumentType.OPTIDX.ToString() ||
                                    a.InstrumentType == DerivativeInstrumentType.OPTSTK.ToString())).Select(b => b))
                            {
                                // When WeeklySeriesChk is false, records whose ContractType equals
                                // szMonth are skipped; when it is true, this test lets every
                                // record through. The same three skip tests repeat in every
                                // derivative and currency loop, in the same order.
                                if (WeeklySeriesChk == false && drBase.ContractType == szMonth)
                                    continue;

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketAll && drBase.ComplexInstrumentType == iInst)
                                    continue;

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketComplex && drBase.ComplexInstrumentType != iInst)
                                    continue;

                                // Name and token are appended in the same step so that index i of
                                // ScripIDColl and index i of ScripCodeList describe the same
                                // contract. Any change to one Add must keep the other in step, or
                                // the two lists drift apart.
                                ScripIDColl.Add(drBase.ScripId);
                                ScripCodeList.Add(drBase.ContractTokenNum);

                            }
                        }
                        else if (IntrTypeSelected == Enumerations.Order.DervInstrumentType.FutIndex.ToString() ||
                                IntrTypeSelected == Enumerations.Order.DervInstrumentType.FutStock.ToString())
                        {
                            // FutIndex and FutStock compare the trimmed InstrumentType with
                            // instrumentType, so a master value with surrounding spaces still
                            // matches. The option loop below compares the raw value.
                            foreach (var drBase in MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>().Where
                               (a => a.BestHab == Selected_ExchangeSegment.MT.ToString() &&
                                   a.InstrumentType.Trim() == instrumentType ).Select(b => b))
                            {
                                if (WeeklySeriesChk == false && drBase.ContractType == szMonth)
                                    continue;

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketAll && drBase.ComplexInstrumentType == iInst)
                                    continue;

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketComplex && drBase.ComplexInstrumentType != iInst)
                                    continue;

                                ScripIDColl.Add(drBase.ScripId);
                                ScripCodeList.Add(drBase.ContractTokenNum);
                            }

                        }
                        else
                        {
                            // The four call and put kinds land here and must match instrumentType
                            // exactly. This else has no guard, so an IntrTypeSelected outside the
                            // listed names also arrives here, with instrumentType still empty.
                            foreach (var drBase in MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Cast<DerivativeMasterBase>().Where
                                (a => a.BestHab == Selected_ExchangeSegment.MT.ToString() &&
                                    a.InstrumentType == instrumentType).Select(b => b))
                            {
                                if (WeeklySeriesChk == false && drBase.ContractType == szMonth)
                                    continue;

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketAll && drBase.ComplexInstrumentType == iInst)
                                    continue;

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketComplex && drBase.ComplexInstrumentType != iInst)
                                    continue;

                                ScripIDColl.Add(drBase.ScripId);
                                ScripCodeList.Add(drBase.ContractTokenNum);
                            }
                        }

                        // Expiry dates are refilled only after both lists are complete. The
                        // ScripSelectedSegment property is passed here, not the segment argument.
                        this.FillExpiryDates(ScripSelectedSegment);
                    }

                    if (segment == Enumerations.Order.ScripSegment.Currency.ToString())
                    {

                        // StrikePriceEnable is off for Future and on for Call, Put, PairOption and
                        // Straddle.
                        if (IntrTypeSelected == Enumerations.Order.CurrInstrumentType.Future.ToString())
                        {
                            instrumentType = CurrConstants.OPTCUR.EnrichToString();
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == Enumerations.Order.CurrInstrumentType.Call.ToString())
                        {
                            instrumentType = CurrConstants.OPTCUR.EnrichToString();
                            optionType = FoConstants.OPTION_TYPE_CALL.EnrichToString();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Enumerations.Order.CurrInstrumentType.Put.ToString())
                        {
                            instrumentType = CurrConstants.OPTCUR.EnrichToString();
                            optionType = FoConstants.OPTION_TYPE_PUT.EnrichToString();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Enumerations.Order.CurrInstrumentType.PairOption.ToString())
                        {
                            complexInstrumentType = 15;
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Enumerations.Order.CurrInstrumentType.Straddle.ToString())
                        {
                            complexInstrumentType = 28;
                            StrikePriceEnable = true;
                        }

                        // Both lists are emptied before the type test below. That test has no
                        // final else, so an IntrTypeSelected matching none of its names leaves the
                        // currency lists empty.
                        if (ScripIDColl == null)
                            ScripIDColl = new ObservableCollection<string>();
                        else
                            ScripIDColl.Clear();

                        if (ScripCodeList == null)
                            ScripCodeList = new ObservableCollection<Int64>();
                        else
                            ScripCodeList.Clear();

                        // Unlike the derivative block, every currency loop tests fixed
                        // CurrInstrumentType names rather than the instrumentType local. Future
                        // takes FUTCUR records, Call and Put both take OPTCUR records, and
                        // PairOption and Straddle take both kinds. The MT test here reads BestHub,
                        // not the derivative BestHab.
                        if (IntrTypeSelected == Enumerations.Order.CurrInstrumentType.Future.ToString())
                        {
                            foreach (var drBase in MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>().Where
                                 (a => a.BestHub == Selected_ExchangeSegment.MT.ToString() &&
                                    a.InstrumentType == CurrInstrumentType.FUTCUR.ToString()).Select(b => b))
                            {
                                if (WeeklySeriesChk == false && drBase.ContractType == szMonth)
                                    continue;

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketAll && drBase.ComplexInstrumentType == iInst)
                                    continue;

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketComplex && drBase.ComplexInstrumentType != iInst)
                                    continue;

                                ScripIDColl.Add(drBase.ScripId);
                                ScripCodeList.Add(drBase.ContractTokenNum);

                            }
                        }
                        else if (IntrTypeSelected == Enumerations.Order.CurrInstrumentType.Call.ToString() || IntrTypeSelected == Enumerations.Order.CurrInstrumentType.Put.ToString())
                        {
                            foreach (var drBase in MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>().Where
                                (a => a.BestHub == Selected_ExchangeSegment.MT.ToString() &&
                                    a.InstrumentType == CurrInstrumentType.OPTCUR.ToString()).Select(b => b))
                            {
                                if (WeeklySeriesChk == false && drBase.ContractType == szMonth)
                                    continue;

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketAll && drBase.ComplexInstrumentType == iInst)
                                    continue;

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketComplex && drBase.ComplexInstrumentType != iInst)
                                    continue;

                                ScripIDColl.Add(drBase.ScripId);
                                ScripCodeList.Add(drBase.ContractTokenNum);
                            }
                        }
                        else if (IntrTypeSelected == Enumerations.Order.CurrInstrumentType.PairOption.ToString() ||
                                IntrTypeSelected == Enumerations.Order.CurrInstrumentType.Straddle.ToString())
                        {
                            // PairOption and Straddle share this one loop, so both get the same
                            // mixed list of futures and options.
                            foreach (var drBase in MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Cast<CurrencyMasterBase>().Where
                                (a => a.BestHub == Selected_ExchangeSegment.MT.ToString() &&
                                    (a.InstrumentType == CurrInstrumentType.FUTCUR.ToString() || a.InstrumentType == CurrInstrumentType.OPTCUR.ToString())).Select(b => b))
                            {
                                if (WeeklySeriesChk == false && drBase.ContractType == szMonth)
                                    continue;

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketAll && drBase.ComplexInstrumentType == iInst)
                                    continue;

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketComplex && drBase.ComplexInstrumentType != iInst)
                                    continue;

                                ScripIDColl.Add(drBase.ScripId);
                                ScripCodeList.Add(drBase.ContractTokenNum);
                            }
                        }

                        this.FillExpiryDates(ScripSelectedSegment);
                    }

                    if (segment == Enumerations.Order.ScripSegment.Commodity.ToString())
                    {
                        // Commodity handles only Future, Call and Put. Future also clears
                        // SubIntrTypeSelected; the option types leave it as it was.
                        if (IntrTypeSelected == Enumerations.Order.ZALVITROCommodityInstrumentType.Future.ToString())
                        {
                            instrumentType = CompConstants.FUTCOM.EnrichToString();
                            SubIntrTypeSelected = string.Empty;
                            StrikePriceEnable = false;
                        }
                        else if (IntrTypeSelected == Enumerations.Order.ZALVITROCommodityInstrumentType.Call.ToString())
                        {
                            instrumentType = CompConstants.OPTFUT.EnrichToString();
                            optionType = FoConstants.OPTION_TYPE_CALL.EnrichToString();
                            StrikePriceEnable = true;
                        }
                        else if (IntrTypeSelected == Enumerations.Order.ZALVITROCommodityInstrumentType.Put.ToString())
                        {
                            instrumentType = CompConstants.OPTFUT.EnrichToString();
                            optionType = FoConstants.OPTION_TYPE_PUT.EnrichToString();
                            StrikePriceEnable = true;
                        }

                        // As in the currency block, there is no final else below, so an unmatched
                        // commodity type leaves both lists empty after this clear.
                        if (ScripIDColl == null)
                            ScripIDColl = new ObservableCollection<string>();
                        else
                            ScripIDColl.Clear();

                        if (ScripCodeList == null)
                            ScripCodeList = new ObservableCollection<Int64>();
                        else
                            ScripCodeList.Clear();

                        // Commodity loops apply only the two series-type tests and leave out the
                        // WeeklySeriesChk test used by the other segments. They list
                        // InstrumentLongName with ContractTokenNumber, read from
                        // ZALVITROCommodityMasterBaseCO records, where the other segments use
                        // ScripId with ContractTokenNum.
                        if (IntrTypeSelected == Enumerations.Order.ZALVITROCommodityInstrumentType.Future.ToString())
                        {
                            foreach (var drBase in MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Cast<ZALVITROCommodityMasterBaseCO>().Where
                            (a => a.BestHub == Selected_ExchangeSegment.MT.ToString() &&
                               a.InstrumentType == CompConstants.FUTCOM.EnrichToString()).Select(b => b))
                            {

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketAll && drBase.ComplexInstrumentType == iInst)
                                    continue;

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketComplex && drBase.ComplexInstrumentType != iInst)
                                    continue;

                                ScripIDColl.Add(drBase.InstrumentLongName);
                                ScripCodeList.Add(drBase.ContractTokenNumber);

                            }
                        }
                        else if (IntrTypeSelected == Enumerations.Order.ZALVITROCommodityInstrumentType.Call.ToString()
                            || IntrTypeSelected == Enumerations.Order.ZALVITROCommodityInstrumentType.Put.ToString())
                        {
                            // Call and Put share this one loop over OPTFUT records.
                            foreach (var drBase in MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Cast<ZALVITROCommodityMasterBaseCO>().Where
                                (a => a.BestHub ==  Selected_ExchangeSegment.MT.ToString() &&
                                    a.InstrumentType == CompConstants.OPTFUT.EnrichToString()).Select(b => b))
                            {

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketAll && drBase.ComplexInstrumentType == iInst)
                                    continue;

                                if (SelectedSeriesType == Resources._MarketStrResViewMarketComplex && drBase.ComplexInstrumentType != iInst)
                                    continue;

                                ScripIDColl.Add(drBase.InstrumentLongName);
                                ScripCodeList.Add(drBase.ContractTokenNumber);
                            }
                        }

                        this.FillExpiryDates(ScripSelectedSegment);
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "");
            }
        }

        /// <summary>
        /// These fields are static, so one value is shared by every OrderEntryVM instance rather
        /// than held per form; what one instance writes, the others read. iCallLastScripCode starts
        /// at 0 and objNormalOrderEntry starts as null.
        /// </summary>
        public static Int64 iCallLastScripCode = 0;
        public static NormalOrderEntry objNormalOrderEntry = null;
        
        /// <summary>
        /// Static and set to true at startup, so every instance starts from the same shared flag.
        /// </summary>
        private static bool isMarketViewScripSelected = true;

  
        /// <summary>
        /// The Execute handlers from here on are one-line command targets, each calling a single
        /// method. Some pass the command parameter on; others drop it and rely on view-model state
        /// or take no argument.
        /// </summary>
        private void ExecuteRateKeyCommand(object parameter) => this.StepRate(parameter);

        private void ExecuteQtyKeyCommand(object parameter) => this.StepQuantity(parameter);

        private void ExecuteBuyKeyCommand(object parameter) => this.HandleBuyKey(parameter);

        private void ExecuteSellKeyCommand(object parameter) => this.HandleSellKey(parameter);

        /// <summary>
        /// The parameter is dropped, and the help window is opened with null.
        /// </summary>
        private void ExecuteInfo(object parameter) => MainWindowVM.GetInstance.OpenScripHelpInfoWindow(null);

        private void ExecuteBuyWindow(object parameter) => this.BuySellBrdcast(parameter);

        /// <summary>
        /// These submit, check and refresh handlers pass no argument on, so the command parameter
        /// has no effect on what they do.
        /// </summary>
        private void ExecuteLimitSubmitButton(object parameter) => this.LimitSubmitButton_Click();

        private void ExecuteSLOCOCheck(object parameter) => this.SLOCOChecked();

        private void ExecuteOCOLimitSubmitButton(object parameter) => this.OCOLimitSubmitButton_Click();

        private void ExecuteSLLimitSubmitButton(object parameter) => this.SLLimitSubmitButton_Click();

        private void ExecuteSLMarketSubmitButton(object parameter) => this.SLMarketSubmitButton_Click();

        private void ExecuteRefreshBtnClick(object parameter) => this.RefreshOrderEntry();

        private void ExecuteMarketSubmitButton(object parameter) => this.MarketSubmitButton_Click();

        private void ExecuteBlockDealSubmitButton(object parameter) => this.BlockDealSubmitButton_Click();

        private void ExecuteSwiftOrderEntry(object parameter) => this.HandleSwiftOrderEntry(parameter);

        private void ExecuteBlockDealInfo(object parameter) => this.OpenBlockDealInfo(parameter);

        /// <summary>
        /// Runs ApplyDefaultFocus first and then ClearRequiredFields; swapping the two would change the order of their side effects.
        /// </summary>
        private void ExecuteScripSegmentSelectionChanged(object parameter)
        {
            this.ApplyDefaultFocus();
            this.ClearRequiredFields();
        }

        /// <summary>
        /// The parameter is ignored; the details follow whatever ScripSelectedCode holds when the
        /// command runs.
        /// </summary>
        private void ExecuteScripCodeSelectionChanged(object parameter) => this.UpdateScripDetails(ScripSelectedCode);

        /// <summary>
        /// A text change and a selection change of the short client ID both run LostFocusClientID,
        /// so either input path gets the same handling.
        /// </summary>
        private void ExecuteShortClientIDTextChanged(object parameter) => this.LostFocusClientID();

        private void ExecuteShortClientIDSelectionChange(object parameter) => this.LostFocusClientID();

        private void ExecuteBOWShortClientIDSelectionChange(object parameter) => this.OnChangeofClientType();

        /// <summary>
        /// All seven segment check commands share PopulatingShortClientID_SegmentWise. Only the
        /// parameter passed on can tell the segments apart.
        /// </summary>
        private void ExecuteShortClientIDEquityCheckCMD(object parameter) => this.PopulatingShortClientID_SegmentWise(parameter);

        private void ExecuteShortClientIDDebtCheckCMD(object parameter) => this.PopulatingShortClientID_SegmentWise(parameter);

        private void ExecuteShortClientIDDERCheckCMD(object parameter) => this.PopulatingShortClientID_SegmentWise(parameter);

        private void ExecuteShortClientIDCURCheckCMD(object parameter) => this.PopulatingShortClientID_SegmentWise(parameter);

        private void ExecuteShortClientIDCOMCheckCMD(object parameter) => this.PopulatingShortClientID_SegmentWise(parameter);

        private void ExecuteShortClientIDEGRCheckCMD(object parameter) => this.PopulatingShortClientID_SegmentWise(parameter);

        private void ExecuteShortClientIDNseCheckCMD(object parameter) => this.PopulatingShortClientID_SegmentWise(parameter);

        private void ExecuteBlockScripGroupsClick(object parameter) => this.ShowScripGroupBlockMessage();

        private void ExecuteLoadTabIndex(object parameter) => this.UpdateAllTabIndex(parameter);

        private void ExecuteSearchButtonClick(object parameter) => this.searchButtonClick_execute();

        /// <summary>
        /// The option chain and order slicing buttons go to the MainWindowVM singleton rather than
        /// to this instance.
        /// </summary>
        private void ExecuteBtnDervChainClick(object parameter) => MainWindowVM.GetInstance.MenuOptionChainClick(parameter);

        private void ExecuteBtnOrderSlicingClick(object parameter) => MainWindowVM.GetInstance.OrderSlicing();

        /// <summary>
        /// Convert.ToString turns a null parameter into an empty string, so ResolveSelectedContract
        /// never receives null from this handler.
        /// </summary>
        private void ExecuteBtnBondCalcClick(object parameter) => this.ResolveSelectedContract(Convert.ToString(parameter));

        private void ExecuteOrderSlicingCommand(object parameter) => this.OpenOrderSlicingWindow(parameter);

        private void ExecuteFastOrderEntryWindowCmd(object parameter) => this.SwitchToFastOrderEntry();

        /// <summary>
        /// The client predicates read BOWShortClientSelectedText or ShortClientSelectedText each
        /// time they are called, so a filter built on them follows the current text. The string ==
        /// they use is ordinal and case-sensitive, so "ab1" does not match "AB1".
        /// </summary>
        private bool ScripFilteredByComboValue_BOWShortClient(BowClientProfilingModel obclient) { return obclient.LoginId == BOWShortClientSelectedText; }

        private bool ScripFilteredByComboValue_ShortClient(MasterSharedMemory.ClientMaster objClient) { return objClient.ShortClientId == ShortClientSelectedText; }

        private bool ScripFilteredByComboValue_ShortClient_Add(MasterSharedMemory.ClientMaster objClient) { return objClient.ShortClientId == ShortClientSelectedText; }

        private bool ScripFilteredByComboValue_BOWShortClient_Add(BowClientProfilingModel obclient) { return obclient.LoginId == BOWShortClientSelectedText; }

        private bool getClientfromRMS(MasterSharedMemory.ClientMaster objClient) { return objClient.ShortClientId == ShortClientSelectedText; }

        private bool getClientfromRMS_clientcode(MasterSharedMemory.ClientMaster objClient) { return objClient.ShortClientId == ShortClientSelectedText; }

        /// <summary>
        /// Stores the market type text into MktPT exactly as given, with no check on the value.
        /// </summary>
        private void FillMarketType(string marketType)
        {
            MktPT = marketType;
        }

        /// <summary>
        /// The key predicates compare a dictionary entry's key with the selected code at call time.
        /// ConditionMethod takes Int64 keys of NseEquityBase entries; the others take Int32 keys of
        /// ScripDetails entries.
        /// </summary>
        private bool ConditionMethod(KeyValuePair<Int64, NseEquityBase> kvp) { return kvp.Key == ScripSelectedCode; }

        private bool CondNo(KeyValuePair<Int32, ScripDetails> kvp) { return kvp.Key == ScripSelectedCode; }

        private bool CondYes(KeyValuePair<Int32, ScripDetails> kvp) { return kvp.Key == ScripSelectedCode; }

        /// <summary>
        /// IsIdExists through cond6 compare against ScripCodeSelected, while the rest use
        /// ScripSelectedCode. Right after RebuildScripLists sets ScripCodeSelected to 0, these
        /// match only an entry whose key is 0.
        /// </summary>
        private Boolean IsIdExists(KeyValuePair<Int32, ScripDetails> kvp) { return kvp.Key == ScripCodeSelected; }

        private Boolean b1(KeyValuePair<Int32, ScripDetails> kvp) { return kvp.Key == ScripCodeSelected; }

        private Boolean b2(KeyValuePair<Int32, ScripDetails> kvp) { return kvp.Key == ScripCodeSelected; }

        private Boolean cond4(KeyValuePair<Int32, ScripDetails> kvp) { return kvp.Key == ScripCodeSelected; }

        private Boolean cond5(KeyValuePair<Int32, ScripDetails> kvp) { return kvp.Key == ScripCodeSelected; }

        private Boolean cond6(KeyValuePair<Int32, ScripDetails> kvp) { return kvp.Key == ScripCodeSelected; }

        private Boolean cond8(KeyValuePair<Int32, ScripDetails> kvp) { return kvp.Key == ScripSelectedCode; }

        private Boolean c1(KeyValuePair<Int32, ScripDetails> kvp) { return kvp.Key == ScripSelectedCode; }

        private Boolean cond10(KeyValuePair<Int32, ScripDetails> kvp) { return kvp.Key == ScripSelectedCode; }

        private Boolean cond11(KeyValuePair<Int32, ScripDetails> kvp) { return kvp.Key == ScripSelectedCode; }

        private Boolean ScripFilteredByComboValue_BOWShortClient2(BowClientProfilingModel obclient) { return obclient.LoginId == BOWShortClientSelectedText; }

        /// <summary>
        /// Unlike the single-field client predicates above, these two accept a match on either
        /// ShortClientId or CompleteClientId, so entering the full client ID also finds the record.
        /// </summary>
        private Boolean ScripFilteredByComboValue_ShortClient1(MasterSharedMemory.ClientMaster objClient) { return objClient.ShortClientId == ShortClientSelectedText || objClient.CompleteClientId == ShortClientSelectedText; }

        private Boolean ScripFilteredByComboValue_ShortClient2(MasterSharedMemory.ClientMaster objClient) { return objClient.ShortClientId == ShortClientSelectedText || objClient.CompleteClientId == ShortClientSelectedText; }
    }
}
