/*
 * Fills the order-entry panel's scrip fields for the currently selected scrip: lot, tick size,
 * group, series, face value, settlement type, GSM text, alert message and VaR margins. It picks a
 * branch by comparing the selected exchange string, then the selected segment string, against enum
 * names. Each branch reads the per-segment master dictionaries from MasterSharedMemory, mostly by
 * scanning their values for a matching ScripCode, and reads precision from objScripMasterDictAll.
 * ZALVITRO branches scale the raw tick by the precision, while the NSE, NCDEX and MCX branches
 * copy it as stored. A field that a branch does not assign keeps its previous value, and an
 * exception is logged and stops the remaining assignments.
 */
using MarketWatch;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.SharedMemories;
using System;
using System.Linq;
using static CommonFrontEnd.SharedMemories.MasterSharedMemory;


namespace CommonFrontEnd.ViewModel.Order
{
    internal partial class OrderEntryVM
    {
        /// <summary>
        /// Writes bound view-model properties in place and returns nothing, so call it after
        /// Selected_EXCH, ScripSelectedSegment and the selected scrip code are set. The exchange
        /// blocks are separate ifs, but the selected exchange string can equal only one enum name,
        /// so at most one block runs.
        /// </summary>
        private void LoadScripDetails()
        {
            // The outer try covers every branch. A missing key in any dictionary indexer below
            // throws here, and every assignment made before the throw stays in place.
            try
            {
                #region ZALVITRO Equity
                // Exchange and segment are compared as strings against the enum member names. A
                // value that differs in spelling or case matches no branch and leaves all fields
                // unchanged.
                if (Selected_EXCH == Exchanges.ZALVITRO.ToString())
                {
                    // The segment checks are independent ifs rather than else-ifs. Because the
                    // segment is one string, only the block whose enum name equals it does any
                    // work.
                    if (ScripSelectedSegment == ScripSegment.Equity.ToString())
                    {
                        // Only the basic fields depend on this master being loaded. The VaR block
                        // after it runs even when the master is null.
                        if (objMastertxtDictBaseZALVITRO != null)
                        {
                            // The returned alert text is shown only when it is real content. Both
                            // the no-alert text and an empty string clear the message, so a scrip
                            // with no ASM/GSM alert never shows stale text from the previous
                            // scrip.
                            string tempError = CommonFunctions.CheckForASMGSMScrips(ScripSelectedCode);

                            if (tempError.Equals(NoAlertText) || tempError.Equals(string.Empty))
                                ErrorMsg = string.Empty;
                            else
                                ErrorMsg = tempError;

                            #region Basic
                            // Precision comes from the all-scrip master keyed by the code as an
                            // int. It decides both the tick divisor and which format string is
                            // used below. An absent code throws KeyNotFoundException into the
                            // outer catch.
                            DecimalPoint = objScripMasterDictAll[Convert.ToInt32(ScripSelectedCode)].Precision;

                            // The lot is found by scanning dictionary values for the matching
                            // ScripCode, not by key. With no match, FirstOrDefault returns the
                            // default value and the lot shows that default instead of throwing.
                            MarketLot = objMastertxtDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.MarketLot).FirstOrDefault();
                            DisplayMarketLot = MarketLot;

                            // The raw tick is an integer in units of 10^-precision. With precision
                            // 2, a stored 5 becomes 5 / 100 = 0.05. With precision 4, a stored 25
                            // becomes 25 / 10000 = 0.0025.
                            string tempTickSizeZALVITRO = Convert.ToString(objMastertxtDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.TickSize).FirstOrDefault());

                            // Precision 4 uses the double6_N2 format so that the extra decimal
                            // places of small ticks are not rounded away. Every other precision
                            // uses double2_N2.
                            if (DecimalPoint == 4)
                                TickSize = string.Format(double6_N2, Convert.ToDouble(tempTickSizeZALVITRO) / Math.Pow(10, DecimalPoint));
                            else
                                TickSize = string.Format(double2_N2, Convert.ToDouble(tempTickSizeZALVITRO) / Math.Pow(10, DecimalPoint));


                            // The group name is looked up by code, exchange and segment in the
                            // shared helper rather than read from the master entry.
                            Group = CommonFunctions.GetGroupName(ScripSelectedCode, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, CommonFrontEnd.Common.Enumerations.Segment.Equity);

                            Series = EquitySeries;

                            // Face value is stored in hundredths. Dividing by Math.Pow(10, 2)
                            // forces floating division, so a stored 1000 becomes 10.00 rather than
                            // being truncated by integer division.
                            long tempFaceValue = objMastertxtDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.FaceValue).FirstOrDefault();
                            decimal dfaceValue = Convert.ToDecimal(tempFaceValue / (Math.Pow(10, 2)));
                            FaceValue = string.Format(double2_N2, dfaceValue);

                            // Convert.ToString is used so that a null settlement value yields null
                            // or empty instead of throwing. The check below then decides whether
                            // the prefix is added.
                            string tempEQSM = Convert.ToString(objMastertxtDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.SettlementType).FirstOrDefault());

                            // The prefix is added only to a non-empty settlement code, so a scrip
                            // without one shows an empty box and not a bare prefix.
                            if (!string.IsNullOrEmpty(tempEQSM))
                            {
                                TxtboxEQSettlementType = SettlementTypePrefix + tempEQSM;
                            }
                            else
                            {
                                TxtboxEQSettlementType = tempEQSM;
                            }

                            // A GSM value of 100 means nothing is shown, and any other value is
                            // shown as its number. The same scan runs twice, once to test the
                            // value and once to format it.
                            Gsm = objMastertxtDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.GSM).FirstOrDefault() != 100
                                ? objMastertxtDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.GSM).FirstOrDefault().ToString()
                                : string.Empty;
                            #endregion

                        }

                        #region Varmemory
                        // This inner try keeps a failure in the VaR lookup from aborting the rest
                        // of the method. The exception is logged here and the flow goes on to the
                        // next segment checks.
                        try
                        {
                            // When the subscription dictionary itself is null, VarEM and VarIM are
                            // left untouched and keep the previous scrip's margins.
                            if (SubscribeList.VarMemory.SubscribeVarMemoryDict != null)
                            {
                                // The VaR dictionary is keyed by int, so the selected code is
                                // cast. A cast of a value outside the int range would give a
                                // different key.
                                if (SubscribeList.VarMemory.SubscribeVarMemoryDict.ContainsKey((int)ScripSelectedCode))
                                {
                                    // Margin percentages are stored times 100. A stored ELM of
                                    // 1250 is shown as 12.50. IM uses the same scaling on the next
                                    // line.
                                    VarEM = string.Format(double2_N2, Convert.ToDouble(SubscribeList.VarMemory.SubscribeVarMemoryDict[(int)ScripSelectedCode].ELMPercentage) / 100);
                                    VarIM = string.Format(double2_N2, Convert.ToDouble(SubscribeList.VarMemory.SubscribeVarMemoryDict[(int)ScripSelectedCode].IMPercentage) / 100);
                                }
                                else
                                {
                                    VarEM = string.Empty;
                                    VarIM = string.Empty;
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            // Logs with -1 and the blank value and then swallows the exception, so
                            // the margin fields keep whatever was assigned before the failure.
                            ExceptionUtility.LogError(ex, -1, BlankValue);
                        }
                        #endregion
                    }
                    // Derivative, currency and commodity branches leave Series and ErrorMsg
                    // untouched, so those still show values from the previously loaded scrip.
                    if (ScripSelectedSegment == ScripSegment.Derivative.ToString())
                    {
                        if (objMasterDerivativeDictBaseZALVITRO != null)
                        {
                            #region Basic
                            // Precision here is read with ScripCodeSelected, while the lot and
                            // tick scans below match on ScripSelectedCode.
                            DecimalPoint = objScripMasterDictAll[Convert.ToInt32(ScripCodeSelected)].Precision;

                            // For derivatives the lot shown is the contract's QuantityMultiplier,
                            // not a MarketLot field.
                            MarketLot = objMasterDerivativeDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.QuantityMultiplier).FirstOrDefault();
                            DisplayMarketLot = MarketLot;

                            string tempTickSizeZALVITRO = objMasterDerivativeDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.TickSize).FirstOrDefault().ToString();

                            if (DecimalPoint == 4)
                                TickSize = string.Format(double6_N2, Convert.ToDouble(tempTickSizeZALVITRO) / Math.Pow(10, DecimalPoint));
                            else
                                TickSize = string.Format(double2_N2, Convert.ToDouble(tempTickSizeZALVITRO) / Math.Pow(10, DecimalPoint));

                            Group = CommonFunctions.GetGroupName(ScripCodeSelected, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, CommonFrontEnd.Common.Enumerations.Segment.Derivative);

                            // Derivatives carry no GSM flag or face value, so both are blanked to
                            // clear what an equity scrip may have left.
                            Gsm = string.Empty;

                            FaceValue = BlankValue;
                            #endregion
                        }
                    }
                    // Same flow as derivatives, but using the currency master.
                    if (ScripSelectedSegment == ScripSegment.Currency.ToString())
                    {
                        if (objMasterCurrencyDictBaseZALVITRO != null)
                        {
                            #region Basic
                            DecimalPoint = objScripMasterDictAll[Convert.ToInt32(ScripCodeSelected)].Precision;

                            // The multiplier is converted with Convert.ToInt32 before it is stored
                            // as the lot. An out-of-range value throws OverflowException into the
                            // outer catch.
                            MarketLot = Convert.ToInt32(objMasterCurrencyDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.QuantityMultiplier).FirstOrDefault());
                            DisplayMarketLot = MarketLot;

                            string tempTickSizeZALVITRO = objMasterCurrencyDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.TickSize).FirstOrDefault().ToString();

                            if (DecimalPoint == 4)
                                TickSize = string.Format(double6_N2, Convert.ToDouble(tempTickSizeZALVITRO) / Math.Pow(10, DecimalPoint));
                            else
                                TickSize = string.Format(double2_N2, Convert.ToDouble(tempTickSizeZALVITRO) / Math.Pow(10, DecimalPoint));

                            // Currency uses a fixed group constant instead of the per-scrip group
                            // lookup.
                            Group = CurrencyGroup;

                            Gsm = string.Empty;

                            FaceValue = BlankValue;
                            #endregion
                        }
                    }
                    // Same flow as currency, but using the commodity master.
                    if (ScripSelectedSegment == ScripSegment.Commodity.ToString())
                    {
                        if (objMasterCommodityDictBaseZALVITRO != null)
                        {
                            #region Basic
                            DecimalPoint = objScripMasterDictAll[Convert.ToInt32(ScripCodeSelected)].Precision;

                            // MarketLot comes from a value scan, while the display lot on the next
                            // line uses a direct key lookup. The key lookup throws when
                            // ScripCodeSelected is not a key, and that abandons the tick, group
                            // and face value updates.
                            MarketLot = objMasterCommodityDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.QuantityMultiplier).FirstOrDefault();

                            DisplayMarketLot = objMasterCommodityDictBaseZALVITRO[ScripCodeSelected].QuantityMultiplier;

                            string tempTickSizeZALVITRO = objMasterCommodityDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.TickSize).FirstOrDefault().ToString();

                            if (DecimalPoint == 4)
                                TickSize = string.Format(double6_N2, Convert.ToDouble(tempTickSizeZALVITRO) / Math.Pow(10, DecimalPoint));
                            else
                                TickSize = string.Format(double2_N2, Convert.ToDouble(tempTickSizeZALVITRO) / Math.Pow(10, DecimalPoint));

                            // Commodity also uses a fixed group constant rather than the group
                            // helper.
                            Group = CommodityGroup;

                            Gsm = string.Empty;

                            FaceValue = BlankValue;
                            #endregion
                        }
                    }
                    // Debt follows the equity flow: alert check, lot, tick, face value, settlement
                    // and GSM, all from the same ZALVITRO text master. The settlement text goes to
                    // the debt text box instead.
                    if (ScripSelectedSegment == ScripSegment.Debt.ToString())
                    {
                        // Unlike the equity branch, the VaR block here sits inside this null
                        // check, so an unloaded master leaves the margins unchanged.
                        if (objMastertxtDictBaseZALVITRO != null)
                        {
                            string tempError = CommonFunctions.CheckForASMGSMScrips(ScripSelectedCode);

                            if (tempError.Equals(NoAlertText) || tempError.Equals(string.Empty))
                                ErrorMsg = string.Empty;
                            else
                                ErrorMsg = tempError;
                            #region Basic
                            // Precision is passed through Convert.ToInt32 here. The result is the
                            // same as in the other branches when precision is already integral.
                            DecimalPoint = Convert.ToInt32(objScripMasterDictAll[Convert.ToInt32(ScripSelectedCode)].Precision);

                            MarketLot = objMastertxtDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.MarketLot).FirstOrDefault();
                            DisplayMarketLot = MarketLot;

                            string tempTickSizeZALVITRO = Convert.ToString(objMastertxtDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.TickSize).FirstOrDefault());

                            if (DecimalPoint == 4)
                                TickSize = string.Format(double6_N2, Convert.ToDouble(tempTickSizeZALVITRO) / Math.Pow(10, DecimalPoint));
                            else
                                TickSize = string.Format(double2_N2, Convert.ToDouble(tempTickSizeZALVITRO) / Math.Pow(10, DecimalPoint));

                            // The group is requested with the Equity segment even though this
                            // branch handles debt, so debt scrips get their group from the equity
                            // lookup.
                            Group = CommonFunctions.GetGroupName(ScripSelectedCode, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, CommonFrontEnd.Common.Enumerations.Segment.Equity);

                            Series = EquitySeries;

                            long tempFaceValue = objMastertxtDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.FaceValue).FirstOrDefault();
                            decimal dfaceValue = Convert.ToDecimal(tempFaceValue / (Math.Pow(10, 2)));
                            FaceValue = string.Format(double2_N2, dfaceValue);

                            // With prefixing, a settlement code "X" shows as the prefix followed
                            // by X, and an empty code shows as empty.
                            string tempDBSM = Convert.ToString(objMastertxtDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.SettlementType).FirstOrDefault());

                            if (!string.IsNullOrEmpty(tempDBSM))
                            {
                                TxtboxDebtSettlementType = SettlementTypePrefix + tempDBSM;
                            }
                            else
                            {
                                TxtboxDebtSettlementType = tempDBSM;
                            }

                            // The rule is the same as for equity: 100 shows nothing and any other
                            // GSM number is shown.
                            Gsm = objMastertxtDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.GSM).FirstOrDefault() != 100
                                ? objMastertxtDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.GSM).FirstOrDefault().ToString()
                                : string.Empty;
                            #endregion

                            #region Varmemory
                            // The margin fill is the same as in the equity block, with its own
                            // catch so that a bad VaR entry does not hide the debt fields already
                            // set.
                            try
                            {
                                if (SubscribeList.VarMemory.SubscribeVarMemoryDict != null)
                                {
                                    if (SubscribeList.VarMemory.SubscribeVarMemoryDict.ContainsKey((int)ScripSelectedCode))
                                    {
                                        VarEM = string.Format(double2_N2, Convert.ToDouble(SubscribeList.VarMemory.SubscribeVarMemoryDict[(int)ScripSelectedCode].ELMPercentage) / 100);
                                        VarIM = string.Format(double2_N2, Convert.ToDouble(SubscribeList.VarMemory.SubscribeVarMemoryDict[(int)ScripSelectedCode].IMPercentage) / 100);
                                    }
                                    else
                                    {
                                        VarEM = string.Empty;
                                        VarIM = string.Empty;
                                    }
                                }
                            }
                            catch (Exception ex)
                            {
                                ExceptionUtility.LogError(ex, -1, BlankValue);
                            }
                            #endregion
                        }
                    }
                    // The EGR branch also sets Series and TradingQty. It never assigns FaceValue,
                    // and it clears the alert without calling the ASM/GSM check.
                    if (ScripSelectedSegment == ScripSegment.EGR.ToString())
                    {
                        if (objEGRMasterDictBaseZALVITRO != null)
                        {
                            ErrorMsg = string.Empty;

                            DecimalPoint = objScripMasterDictAll[Convert.ToInt32(ScripSelectedCode)].Precision;

                            MarketLot = objEGRMasterDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.MarketLot).FirstOrDefault();
                            // The display lot uses a direct key lookup, which throws for an
                            // unknown code. The MarketLot scan above instead falls back to the
                            // default value.
                            DisplayMarketLot = objEGRMasterDictBaseZALVITRO[ScripSelectedCode].MarketLot;

                            string tempTickSizeZALVITRO = Convert.ToString(objEGRMasterDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.TickSize).FirstOrDefault());

                            if (DecimalPoint == 4)
                                TickSize = string.Format(double6_N2, Convert.ToDouble(tempTickSizeZALVITRO) / Math.Pow(10, DecimalPoint));
                            else
                                TickSize = string.Format(double2_N2, Convert.ToDouble(tempTickSizeZALVITRO) / Math.Pow(10, DecimalPoint));
                            Group = CommonFunctions.GetGroupName(ScripSelectedCode, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, CommonFrontEnd.Common.Enumerations.Segment.EGR);

                            Series = EGRSeries;

                            long tempFaceValue = objEGRMasterDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.FaceValue).FirstOrDefault();
                            long scode = ScripSelectedCode;

                            // The trading quantity text is built from the quote unit that the
                            // helper returns for this code, inserted into TradingQtyFormat.
                            string tempFaceValueConvert = CommonFunctions.GetQuoteUnitByScripCode(scode);
                            TradingQty = string.Format(TradingQtyFormat, tempFaceValueConvert);

                            // The settlement text is prefixed when non-empty, as in equity and
                            // debt, but it goes to the EGR text box.
                            string tempEGRSM = Convert.ToString(objEGRMasterDictBaseZALVITRO.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.SettlementType).FirstOrDefault());

                            if (!string.IsNullOrEmpty(tempEGRSM))
                            {
                                TxtboxEGRSettlementType = SettlementTypePrefix + tempEGRSM;
                            }
                            else
                            {
                                TxtboxEGRSettlementType = tempEGRSM;
                            }
                        }
                        // EGR never shows VaR margins. These are cleared outside the null check,
                        // so they are blank even when the EGR master is not loaded.
                        VarEM = string.Empty;
                        VarIM = string.Empty;
                    }
                    // The NSE-equity segment listed under ZALVITRO uses the all-scrip master for
                    // lot and precision, and its own master only for the tick.
                    if (ScripSelectedSegment == ScripSegment.NEquity.ToString())
                    {
                        if (objNseEquityMasterDictBaseZALVITRO != null)
                        {
                            ErrorMsg = string.Empty;

                            DecimalPoint = 0;

                            // For NSE equity under ZALVITRO, the lot comes from the all-scrip master
                            // and not from the segment master.
                            MarketLot = objScripMasterDictAll[Convert.ToInt32(ScripSelectedCode)].MarketLot;
                            DisplayMarketLot = objScripMasterDictAll[Convert.ToInt32(ScripSelectedCode)].MarketLot;

                            DecimalPoint = objScripMasterDictAll[Convert.ToInt32(ScripSelectedCode)].Precision;

                            // Tick is read by direct key lookup, so an unknown code throws into
                            // the outer catch after lot and precision have already been updated.
                            string tempTickSizeZALVITRO = Convert.ToString(objNseEquityMasterDictBaseZALVITRO[ScripSelectedCode].TickSize);

                            if (DecimalPoint == 4)
                                TickSize = string.Format(double6_N2, Convert.ToDouble(tempTickSizeZALVITRO) / Math.Pow(10, DecimalPoint));
                            else
                                TickSize = string.Format(double2_N2, Convert.ToDouble(tempTickSizeZALVITRO) / Math.Pow(10, DecimalPoint));

                            // The group helper is called with the NEquity segment under the
                            // ZALVITRO exchange.
                            Group = CommonFunctions.GetGroupName(ScripSelectedCode, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, CommonFrontEnd.Common.Enumerations.Segment.NEquity);

                            // NSE equity under ZALVITRO shows no series and no face value.
                            Series = string.Empty;

                            FaceValue = BlankValue;
                        }
                        // Margins are blanked for this segment whether or not its master is
                        // loaded.
                        VarEM = string.Empty;
                        VarIM = string.Empty;
                    }

                }
                #endregion
                #region NSE

                // For NSE, NCDEX and MCX, only the lot, tick and group are refreshed. Tick size is
                // shown exactly as stored, with no precision scaling. Other fields keep whatever
                // the last ZALVITRO scrip set.
                if (Selected_EXCH == Exchanges.NSE.ToString())
                {
                    // NSE equity reads lot and tick from the NSE text master by value scan. No
                    // precision is applied, so the tick shows in whatever units the master stores.
                    if (ScripSelectedSegment == ScripSegment.Equity.ToString())
                    {
                        if (objMastertxtDictBaseNSE != null)
                        {
                            MarketLot = objMastertxtDictBaseNSE.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.MarketLot).FirstOrDefault();
                            DisplayMarketLot = MarketLot;
                            // With no matching scrip, FirstOrDefault gives the default value, and
                            // ToString turns it into text rather than throwing. A reference-typed
                            // tick would give null here, and ToString would then throw.
                            TickSize = objMastertxtDictBaseNSE.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.TickSize).FirstOrDefault().ToString();
                            Group = CommonFunctions.GetGroupName(ScripSelectedCode, CommonFrontEnd.Common.Enumerations.Exchange.NSE, CommonFrontEnd.Common.Enumerations.Segment.Equity);

                        }
                    }
                    if (Selected_EXCH == Exchanges.NSE.ToString())
                    {
                        // NSE derivatives are looked up in the same NSE text master that the
                        // equity branch uses, with only the group segment differing.
                        if (ScripSelectedSegment == ScripSegment.Derivative.ToString())
                        {
                            if (objMastertxtDictBaseNSE != null)
                            {
                                MarketLot = objMastertxtDictBaseNSE.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.MarketLot).FirstOrDefault();
                                DisplayMarketLot = MarketLot;

                                TickSize = objMastertxtDictBaseNSE.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.TickSize).FirstOrDefault().ToString();
                                Group = CommonFunctions.GetGroupName(ScripSelectedCode, CommonFrontEnd.Common.Enumerations.Exchange.NSE, CommonFrontEnd.Common.Enumerations.Segment.Derivative);
                            }
                        }
                        // NSE currency uses its own currency master, following the same lot, tick
                        // and group steps.
                        if (ScripSelectedSegment == ScripSegment.Currency.ToString())
                        {
                            if (objMasterCurrencyDictBaseNSE != null)
                            {
                                MarketLot = objMasterCurrencyDictBaseNSE.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.MarketLot).FirstOrDefault();
                                DisplayMarketLot = MarketLot;
                                TickSize = objMasterCurrencyDictBaseNSE.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.TickSize).FirstOrDefault().ToString();
                                Group = CommonFunctions.GetGroupName(ScripSelectedCode, CommonFrontEnd.Common.Enumerations.Exchange.NSE, CommonFrontEnd.Common.Enumerations.Segment.Currency);
                            }
                        }
                    }
                }
                #endregion
                #region NCDEX
                // NCDEX commodity sets only the lot, tick and group. DisplayMarketLot is not
                // assigned here, so it keeps the previous scrip's value.
                if (Selected_EXCH == Exchanges.NCDEX.ToString())
                {
                    if (ScripSelectedSegment == ScripSegment.Commodity.ToString())
                    {
                        if (objNCDEXMasterDict != null)
                        {
                            // The lot is converted with Convert.ToInt32, so a value beyond the int
                            // range throws into the outer catch before the tick or group is set.
                            MarketLot = Convert.ToInt32(objNCDEXMasterDict.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.MarketLot).FirstOrDefault());
                            // The tick is copied as its string form without dividing by precision,
                            // unlike the ZALVITRO branches.
                            TickSize = objNCDEXMasterDict.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.TickSize).FirstOrDefault().ToString();
                            Group = CommonFunctions.GetGroupName(ScripSelectedCode, CommonFrontEnd.Common.Enumerations.Exchange.NCDEX, CommonFrontEnd.Common.Enumerations.Segment.Commodity);

                        }
                    }
                }

                #endregion
                #region MCX
                // MCX commodity mirrors NCDEX: lot, tick and group only, with no display lot,
                // precision or margin update.
                if (Selected_EXCH == Exchanges.MCX.ToString())
                {
                    if (ScripSelectedSegment == ScripSegment.Commodity.ToString())
                    {
                        if (objMCXMasterDict != null)
                        {
                            // Same Int32 conversion and value scan as for NCDEX, against the MCX
                            // master.
                            MarketLot = Convert.ToInt32(objMCXMasterDict.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.MarketLot).FirstOrDefault());
                            TickSize = objMCXMasterDict.Where(i => i.Value.ScripCode == ScripSelectedCode).Select(i => i.Value.TickSize).FirstOrDefault().ToString();
                            Group = CommonFunctions.GetGroupName(ScripSelectedCode, CommonFrontEnd.Common.Enumerations.Exchange.MCX, CommonFrontEnd.Common.Enumerations.Segment.Commodity);
                        }
                    }
                }
                #endregion
            }
            catch (Exception ex)
            {
                // Any exception from the branches lands here. It is logged with -1 and the blank
                // value and not rethrown, so the caller cannot tell that loading stopped part way.
                ExceptionUtility.LogError(ex, -1, BlankValue);
            }
        }
    }
}
