/*
 * Maps a scrip code from the shared master data onto the order-entry explorer's selection state,
 * and sets up the lists that state is chosen from. SetSelectedScripCode finds the code's segment
 * in MasterSharedMemory.objScripMasterDictAll and reads instrument, option, strategy, contract,
 * asset, expiry and strike details from that segment's own dictionary. It turns the exchange codes
 * into the enum names the lists show and writes the results into the view model's properties.
 * LoadOnStart fills the segment and series lists and sets Equity and the first series as defaults.
 * SetScripBasedOnSelectedCode takes a segment name and either clears the scrip fields and reloads
 * them through the symbol, ID and code setters, or rebuilds the instrument-type list for that
 * segment and selects its first entry.
 */
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.SharedMemories;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace CommonFrontEnd.ViewModel.Order
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using InitialDataManager = global::MarketWatch.Shared.SessionData;
    using Constants = CommonFrontEnd.Constants;
    partial class OrderEntryVM : CommonFrontEnd.ViewModel.BaseViewModel
    {
        /// <summary>
        /// Selects the explorer fields for one scrip code, and a code missing from
        /// objScripMasterDictAll changes nothing. Cash-like segments (Equity, Debt, EGR, NEquity)
        /// fill the symbol, code and name fields. Every other segment, including a segment number
        /// no branch below matches, fills the instrument type, asset, expiry, strike, code, ID and
        /// name fields instead.
        /// </summary>
        public void SetSelectedScripCode(long selScripCode)
        {
            string strScripId = string.Empty;
            string strScripName = string.Empty;

            // Checked first because later steps index this dictionary with the same key and would
            // throw on a missing one.
            if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(selScripCode) == false)
                return;

            #region| Set Scrip Segment |

            // These stay empty or zero when the segment's branch does not set them. The Commodity
            // branch never reads strategy or contract type, so the weekly check further down never
            // fires for a commodity code.
            int iSegment = 0;
            string strRightType = string.Empty;
            int iStrategyID = 0;
            string strUnderlyingAsset = string.Empty;
            string strExpDate = string.Empty;
            string strStrikePrice = string.Empty;
            string strSegment = string.Empty;
            string strContractType = string.Empty;
            string strInstrumentType = string.Empty;

            long longStrike = 0;

            iSegment = MasterSharedMemory.objScripMasterDictAll[selScripCode].segmentNo;

            // In the cash segment, instrument type 'E' is Equity and any other character is Debt.
            if (iSegment == (int)Enumerations.EMarketSegment.BSECASH)
            {
                if (MasterSharedMemory.objScripMasterDictAll[selScripCode].InstrumentType == 'E')
                    strSegment = ScripSegment.Equity.ToString();
                else
                    strSegment = ScripSegment.Debt.ToString();
            }
            else if (iSegment == (int)Enumerations.EMarketSegment.BSEDERV)
            {
                strSegment = ScripSegment.Derivative.ToString();

                // This assumes a code found in objScripMasterDictAll as a derivative segment is
                // also a key in objMasterDerivativeDictBaseZALVITRO.
                strInstrumentType = MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[selScripCode].InstrumentType;
                strRightType = MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[selScripCode].OptionType;
                iStrategyID = MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[selScripCode].StrategyID;
                strContractType = MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[selScripCode].ContractType;

                // A pair strategy wins over the instrument and option codes. For other strategies,
                // an unmatched instrument code, or an option whose right is neither call nor put,
                // keeps the raw exchange code.
                if (iStrategyID == (int)Enumerations.EStrategyType.PAIR)
                    strInstrumentType = DervInstrumentType.PairOption.ToString();
                else
                {
                    // For example, an OPTSTK contract with the put right becomes PutStock, and an
                    // OPTIDX contract with the call right becomes CallIndex.
                    if (strInstrumentType == Constants.INSTRUMENTTYPE_FUTIX)
                        strInstrumentType = DervInstrumentType.FutIndex.ToString();
                    else if (strInstrumentType == Constants.INSTRUMENTTYPE_FUTSTK)
                        strInstrumentType = DervInstrumentType.FutStock.ToString();

                    else if (strInstrumentType == Constants.INSTRUMENTTYPE_OPTIDX)
                    {
                        if (strRightType == Constants.RIGHT_CALL)
                            strInstrumentType = DervInstrumentType.CallIndex.ToString();
                        else if (strRightType == Constants.RIGHT_PUT)
                            strInstrumentType = DervInstrumentType.PutIndex.ToString();
                    }
                    else if (strInstrumentType == Constants.INSTRUMENTTYPE_OPTSTK)
                    {
                        if (strRightType == Constants.RIGHT_CALL)
                            strInstrumentType = DervInstrumentType.CallStock.ToString();
                        else if (strRightType == Constants.RIGHT_PUT)
                            strInstrumentType = DervInstrumentType.PutStock.ToString();
                    }
                }

                // Asset
                strUnderlyingAsset = MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[selScripCode].UnderlyingAsset;

                // ExpDate
                strExpDate = MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[selScripCode].DisplayExpiryDate;

                //StrikePrice
                longStrike = MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[selScripCode].StrikePrice;
                // The stored strike is a long. It is formatted with 2 decimal places here and for
                // commodity, and with 4 for currency, then passed through decimal and back to a
                // string before it reaches StkPriceSelected.
                strStrikePrice = string.Format(Convert.ToString(Convert.ToDecimal(CommonFunctions.DisplayInDecimalFormatTouch<long>(longStrike, 2))));

            }
            else if (iSegment == (int)Enumerations.EMarketSegment.BSECURR)
            {
                strSegment = ScripSegment.Currency.ToString();

                // This assumes the code is also a key in objMasterCurrencyDictBaseZALVITRO.
                strInstrumentType = MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[selScripCode].InstrumentType;
                strRightType = MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[selScripCode].OptionType;
                iStrategyID = MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[selScripCode].StrategyID;
                strContractType = MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[selScripCode].ContractType;

                // Pair and covered-straddle strategies are tested before the instrument code. The
                // instrument code is then matched with Contains rather than equality, so any code
                // that includes the option or future code counts. If the option test matches but
                // the right is neither call nor put, the raw code stays.
                if (iStrategyID == (int)Enumerations.EStrategyType.PAIR)
                    strInstrumentType = CurrInstrumentType.PairOption.ToString();

                else if (iStrategyID == (int)Enumerations.EStrategyType.COVERED_STRADDLE)
                    strInstrumentType = CurrInstrumentType.Straddle.ToString();

                else
                {
                    if (strInstrumentType.Contains(Constants.INSTRUMENTTYPE_OPTCUR))
                    {
                        if (strRightType == Constants.RIGHT_CALL)
                            strInstrumentType = CurrInstrumentType.Call.ToString();
                        else if (strRightType == Constants.RIGHT_PUT)
                            strInstrumentType = CurrInstrumentType.Put.ToString();
                    }
                    else if (strInstrumentType.Contains(Constants.INSTRUMENTTYPE_FUTCUR))
                        strInstrumentType = CurrInstrumentType.Future.ToString();
                }

                // Asset
                strUnderlyingAsset = MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[selScripCode].UnderlyingAsset;

                // ExpDate
                strExpDate = MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[selScripCode].DisplayExpiryDate;

                //StrikePrice
                longStrike = MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[selScripCode].StrikePrice;
                strStrikePrice = string.Format(Convert.ToString(Convert.ToDecimal(CommonFunctions.DisplayInDecimalFormatTouch<long>(longStrike, 4))));
            }
            else if (iSegment == (int)Enumerations.EMarketSegment.BSECOMM)
            {
                strSegment = ScripSegment.Commodity.ToString();

                // Commodity reads ProductType, Asset and DisplayExpiry instead of the
                // InstrumentType, UnderlyingAsset and DisplayExpiryDate fields used for derivative
                // and currency, and maps to the CurrInstrumentType names.
                strInstrumentType = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[selScripCode].ProductType;
                strRightType = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[selScripCode].OptionType;

                if (strInstrumentType == Constants.INSTRUMENTTYPE_FUTCOM)
                    strInstrumentType = CurrInstrumentType.Future.ToString();

                else if (strInstrumentType == Constants.INSTRUMENTTYPE_OPTCOM)
                {
                    if (strRightType == Constants.RIGHT_CALL)
                        strInstrumentType = CurrInstrumentType.Call.ToString();
                    else if (strRightType == Constants.RIGHT_PUT)
                        strInstrumentType = CurrInstrumentType.Put.ToString();
                }
                // Asset
                strUnderlyingAsset = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[selScripCode].Asset;

                // ExpDate
                strExpDate = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[selScripCode].DisplayExpiry;

                //StrikePrice
                longStrike = MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[selScripCode].StrikePrice;
                strStrikePrice = string.Format(Convert.ToString(Convert.ToDecimal(CommonFunctions.DisplayInDecimalFormatTouch<long>(longStrike, 2))));
            }
            else if (iSegment == (int)Enumerations.EMarketSegment.BSEEGR)
            {
                // EGR and NEquity set only the segment name; their scrip fields come from
                // objScripMasterDictAll in the cash-like branch below.
                strSegment = ScripSegment.EGR.ToString();
            }
            else if(iSegment == (int)Enumerations.EMarketSegment.ZALVITRO_BSESGXCASH)
            {
                strSegment = ScripSegment.NEquity.ToString();
            }

            // ScripSelectedSegment is written before any scrip field, and each property below is
            // written only when its value differs. For an unmatched segment number strSegment is
            // still empty, so the selected segment becomes an empty string and the non-cash branch
            // runs.
            if (ScripSelectedSegment != strSegment)
                ScripSelectedSegment = strSegment;

            if (ScripSelectedSegment == ScripSegment.Equity.ToString() || ScripSelectedSegment == ScripSegment.Debt.ToString() || ScripSelectedSegment == ScripSegment.EGR.ToString() ||
             ScripSelectedSegment == ScripSegment.NEquity.ToString())
            {
                if (ScripSelectedCode != selScripCode)
                    ScripSelectedCode = selScripCode;

                strScripId = MasterSharedMemory.objScripMasterDictAll[selScripCode].ScripId;
                if (ScripSymSelected != strScripId)
                    ScripSymSelected = strScripId;

                strScripName = MasterSharedMemory.objScripMasterDictAll[selScripCode].ScripName;
                if (ScripNameSelected != strScripName)
                    ScripNameSelected = strScripName;

                SetScripBasedOnSelectedCode(ScripSelectedCode.ToString());
            }

            else
            {
                // Both checks apply only to a code not already in ScripCodeList. A weekly contract
                // turns on WeeklySeriesChk, and any such code resets the series filter to
                // SERIES_ALL.
                if (!ScripCodeList.Contains(selScripCode))
                {
                    if (strContractType == Constants.CONTRACT_WEEKLY)
                    {
                        if (WeeklySeriesChk == false)
                            WeeklySeriesChk = true;
                    }
                }

                if (!ScripCodeList.Contains(selScripCode))
                {
                    if (SelectedSeriesType != Constants.SERIES_ALL)
                        SelectedSeriesType = Constants.SERIES_ALL;
                }


                if (IntrTypeSelected != strInstrumentType)
                    IntrTypeSelected = strInstrumentType;

                if (UnderAssetSelected != strUnderlyingAsset)
                    UnderAssetSelected = strUnderlyingAsset;

                if (ExpDateSelected != strExpDate)
                    ExpDateSelected = strExpDate;

                // The strike is written only when it differs from Constants.STRING_DEFAULT; that
                // value leaves the previous StkPriceSelected in place.
                if (strStrikePrice != Constants.STRING_DEFAULT)
                {
                    if (StkPriceSelected != strStrikePrice)
                        StkPriceSelected = strStrikePrice;
                }
                // Code, ID and name here go into ScripCodeSelected, ScripIDSelected and
                // InstrumentName. They do not go into the ScripSelectedCode, ScripSymSelected and
                // ScripNameSelected fields used for cash-like segments.
                if (ScripCodeSelected != selScripCode)
                    ScripCodeSelected = selScripCode;

                // ID and name still come from the general master dictionary, not from the segment
                // dictionary read above.
                strScripId = MasterSharedMemory.objScripMasterDictAll[selScripCode].ScripId;
                if (ScripIDSelected != strScripId)
                    ScripIDSelected = strScripId;

                strScripName = MasterSharedMemory.objScripMasterDictAll[selScripCode].ScripName;
                if (InstrumentName != strScripName)
                    InstrumentName = strScripName;
            }
            #endregion
        }

        /// <summary>
        /// Builds the segment and series choices and their defaults. The whole body sits in one try
        /// block. Any exception is logged with -1 and Constants.STRING_DEFAULT and is not rethrown,
        /// so the steps after the failing one are skipped.
        /// </summary>
        private void LoadOnStart()
        {
            try
            {
                // The segment list is reused and cleared if present, while SeriesTypeLst below is
                // always replaced with a new list.
                if (ScripSegmentLst != null)
                    ScripSegmentLst.Clear();
                else
                    ScripSegmentLst = new BindingList<string>();

                ScripSegmentLst.Add(ScripSegment.Equity.ToString());
                ScripSegmentLst.Add(ScripSegment.Derivative.ToString());
                ScripSegmentLst.Add(ScripSegment.Debt.ToString());
                ScripSegmentLst.Add(ScripSegment.Currency.ToString());
                ScripSegmentLst.Add(ScripSegment.Commodity.ToString());
                ScripSegmentLst.Add(ScripSegment.EGR.ToString());
                // NEquity is offered in the list only when the session both allows BOW and is
                // logged in to it. Its explorerSegments key below needs only IsBowAllowed.
                if (InitialDataManager.GETInstance.IsBowAllowed && InitialDataManager.GETInstance.IsBOWLoggedIN)
                    ScripSegmentLst.Add(ScripSegment.NEquity.ToString());

                // Each segment name becomes a key with a null value. Unlike ScripSegmentLst,
                // explorerSegments is not cleared before these adds.
                explorerSegments.Add(ScripSegment.Equity.ToString(), null);
                explorerSegments.Add(ScripSegment.Derivative.ToString(), null);
                explorerSegments.Add(ScripSegment.Debt.ToString(), null);
                explorerSegments.Add(ScripSegment.Currency.ToString(), null);
                explorerSegments.Add(ScripSegment.Commodity.ToString(), null);
                explorerSegments.Add(ScripSegment.EGR.ToString(), null);
                if (InitialDataManager.GETInstance.IsBowAllowed)
                    explorerSegments.Add(ScripSegment.NEquity.ToString(), null);

                // Equity is the starting segment, matching the first entry added above.
                ScripSelectedSegment = ScripSegment.Equity.ToString();

                SeriesTypeLst = new BindingList<string>();
                SeriesTypeLst.Add(Constants.SERIES_ALL);
                SeriesTypeLst.Add(Constants.SERIES_CURRENT);
                SeriesTypeLst.Add(Constants.SERIES_NEXT);
                // The default series is the first entry, SERIES_ALL.
                SelectedSeriesType = SeriesTypeLst[0];
            }
            catch (Exception ex)
            { CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Constants.STRING_DEFAULT); }
        }

        /// <summary>
        /// Resets the explorer for a segment name. Cash-like names clear the scrip and derivative
        /// fields and reload them through SetScripSymbol, SetScripId and SetScripCode. Derivative,
        /// Currency and Commodity replace IntrTypeLst and select its first entry. Any other string
        /// changes nothing.
        /// </summary>
        private void SetScripBasedOnSelectedCode(string Code)
        {
            if (Code == ScripSegment.Equity.ToString() || Code == ScripSegment.Debt.ToString() || Code == ScripSegment.EGR.ToString() || Code == ScripSegment.NEquity.ToString())
            {
                ScripSymSelected = Constants.STRING_DEFAULT;
                ScripIDSelected = Constants.STRING_DEFAULT;
                ScripCodeSelected = 0;

                IntrTypeSelected = Constants.STRING_DEFAULT;
                UnderAssetSelected = Constants.STRING_DEFAULT;
                ExpDateSelected = Constants.STRING_DEFAULT;
                StkPriceSelected = Constants.STRING_DEFAULT;

                SetScripSymbol(Code);
                SetScripId(Code);
                SetScripCode(Code);

                // ScripCodeLst is read after the three setters, so the first code is whatever it
                // holds once they have run. When it is null or empty, ScripSelectedCode keeps its
                // earlier value, and SetScripName is still called with it.
                if (ScripCodeLst != null && ScripCodeLst.Count > 0)
                    ScripSelectedCode = ScripCodeLst[0];

                SetScripName(ScripSelectedCode);
            }
            else
            {
                if (Code == ScripSegment.Derivative.ToString())
                {
                    // A new list is built on each call; selecting index 0 makes FutIndex the
                    // default.
                    IntrTypeLst = new List<string>();
                    IntrTypeLst.Add(DervInstrumentType.FutIndex.ToString());
                    IntrTypeLst.Add(DervInstrumentType.FutStock.ToString());
                    IntrTypeLst.Add(DervInstrumentType.CallIndex.ToString());
                    IntrTypeLst.Add(DervInstrumentType.CallStock.ToString());
                    IntrTypeLst.Add(DervInstrumentType.PutIndex.ToString());
                    IntrTypeLst.Add(DervInstrumentType.PutStock.ToString());
                    IntrTypeLst.Add(DervInstrumentType.PairOption.ToString());

                    IntrTypeSelected = IntrTypeLst[0];
                }

                else if (Code == ScripSegment.Currency.ToString())
                {
                    // Only the Currency branch clears the ID and code fields; Derivative and
                    // Commodity keep their previous values.
                    ScripIDSelected = Constants.STRING_DEFAULT;
                    ScripCodeSelected = 0;

                    IntrTypeLst = new List<string>();
                    IntrTypeLst.Add(CurrInstrumentType.Future.ToString());
                    IntrTypeLst.Add(CurrInstrumentType.Call.ToString());
                    IntrTypeLst.Add(CurrInstrumentType.Put.ToString());
                    IntrTypeLst.Add(CurrInstrumentType.PairOption.ToString());
                    IntrTypeLst.Add(CurrInstrumentType.Straddle.ToString());

                    IntrTypeSelected = IntrTypeLst[0];
                }
                else if (Code == ScripSegment.Commodity.ToString())
                {
                    IntrTypeLst = new List<string>();
                    // The commodity list is built from ZALVITROCommodityInstrumentType, with
                    // Future first and so selected by default.
                    IntrTypeLst.Add(ZALVITROCommodityInstrumentType.Future.ToString());
                    IntrTypeLst.Add(ZALVITROCommodityInstrumentType.Call.ToString());
                    IntrTypeLst.Add(ZALVITROCommodityInstrumentType.Put.ToString());

                    IntrTypeSelected = IntrTypeLst[0];
                }
            }
        }
    }
}
