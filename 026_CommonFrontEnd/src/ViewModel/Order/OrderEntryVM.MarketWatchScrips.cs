/*
 * Fills the order-entry scrip pickers from the shared master dictionaries for the chosen exchange
 * and segment, sets up the exchange choices, and resolves a selected scrip code into its symbol
 * and name. Three list builders each read Selected_EXCH and ScripSelectedSegment on their own and
 * each picks the first entry of its list as the selection. The lists come from different fields
 * and, for EGR, are sorted by different keys, so the same index in two lists need not refer to the
 * same scrip. LoadScripSelected publishes the code globally and then runs its lookups only while
 * scripLookupEnabled is set.
 */
using MarketWatch;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security;
using System.ComponentModel;
using System.Windows.Input;
using System.Windows;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.Common;
using System.Data;
using CommonFrontEnd.ViewModel;
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Global;

namespace CommonFrontEnd.ViewModel.Order
{
    partial class OrderEntryVM : BaseViewModel
    {
        #region variable

        /// <summary>
        /// Despite its name, this builds the numeric code list, ScripCodeLst. Equity and Debt both
        /// read the same master dictionary and are told apart only by Category "A" versus "B".
        /// </summary>
        private void MWScripSymLst()
        {
            try
            {
                // Only ZALVITRO fills the lists; for any other exchange the lists are left unchanged.
                if (Selected_EXCH == Exchanges.ZALVITRO.ToString())
                {
                    // Segments are matched by comparing the selected string with the enum member's
                    // name.
                    if (ScripSelectedSegment == ScripSegment.Equity.ToString())
                    {
                        // The list is recreated before the null check, so a missing dictionary
                        // leaves an empty list instead of the previous segment's codes.
                        ScripCodeLst = new List<long>();
                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null)
                            ScripCodeLst = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(m => m.Category == "A").Select(m => m.ScripCode).ToList();

                        // The selection is only overwritten when the list has entries, so an empty
                        // list keeps the previously selected code.
                        if (ScripCodeLst.Count() > 0)
                            ScripSelectedCode = ScripCodeLst[0];
                    }
                    else if (ScripSelectedSegment == ScripSegment.Debt.ToString())
                    {
                        ScripCodeLst = new List<long>();
                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null)
                            ScripCodeLst = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(m => m.Category == "B").Select(m => m.ScripCode).ToList();

                        if (ScripCodeLst.Count() > 0)
                            ScripSelectedCode = ScripCodeLst[0];
                    }
                    else if (ScripSelectedSegment == ScripSegment.EGR.ToString())
                    {
                        ScripCodeLst = new List<long>();

                        // Only EGR codes are sorted, in ascending ScripCode order. Equity, Debt
                        // and NEquity keep the order in which the dictionary's values are
                        // enumerated.
                        if (MasterSharedMemory.objEGRMasterDictBaseZALVITRO != null)
                            foreach (var item in MasterSharedMemory.objEGRMasterDictBaseZALVITRO.OrderBy(m => m.Value.ScripCode).ToDictionary(m => m.Key, m => m.Value))                            
                                 ScripCodeLst.Add(item.Value.ScripCode);                       

                        if (ScripCodeLst.Count() > 0)
                            ScripSelectedCode = ScripCodeLst[0];
                    }
                    else if (ScripSelectedSegment == ScripSegment.NEquity.ToString())
                    {
                        ScripCodeLst = new List<long>();

                        // NEquity reads a separate master dictionary and applies no category
                        // filter.
                        if (MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO != null)
                            ScripCodeLst = MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO.Values.Cast<NseEquityBase>().Select(m => m.ScripCode).ToList();

                        if (ScripCodeLst.Count() > 0)
                            ScripSelectedCode = ScripCodeLst[0];
                    }
                    else
                    {
                        // An unrecognised segment empties the existing list in place. The null
                        // check covers a list that was never built.
                        if (ScripCodeLst != null)
                        {
                            ScripCodeLst.Clear();
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors are logged and swallowed, so a failure partway through can leave the list
                // replaced but the selection unchanged.
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Builds the symbol strings, and the source field differs by segment. Equity uses
        /// Scrip_Cd, Debt uses Short_Name, EGR uses ScripId and NEquity uses Symbol.
        /// </summary>
        private void MWScripStringLst()
        {
            try
            {
                // The symbol list is recreated before the exchange check, so a non-ZALVITRO exchange
                // still ends with an empty symbol list, unlike the code and name lists.
                ScripSymLst = new List<string>();
                if (Selected_EXCH == Exchanges.ZALVITRO.ToString())
                {
                    if (ScripSelectedSegment == ScripSegment.Equity.ToString())
                    {
                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null)
                            ScripSymLst = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(m => m.Category == "A").Select(m => m.Scrip_Cd).ToList();

                        if (ScripSymLst.Count() > 0)
                            ScripSymSelected = ScripSymLst[0];
                    }
                    else if (ScripSelectedSegment == ScripSegment.Debt.ToString())
                    {
                        // Debt symbols come from Short_Name, a different property from the
                        // ShortName that MWScripNameLst uses for Equity names.
                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null)
                            ScripSymLst = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(m => m.Category == "B").Select(m => m.Short_Name).ToList();

                        if (ScripSymLst.Count() > 0)
                            ScripSymSelected = ScripSymLst[0];
                    }
                    else if (ScripSelectedSegment == ScripSegment.EGR.ToString())
                    {
                        // EGR symbols are sorted by ScripId while EGR codes are sorted by
                        // ScripCode. The first symbol selected here can therefore belong to a
                        // different scrip than the first code.
                        if (MasterSharedMemory.objEGRMasterDictBaseZALVITRO != null)
                            foreach (var item in MasterSharedMemory.objEGRMasterDictBaseZALVITRO.OrderBy(m => m.Value.ScripId).ToDictionary(m => m.Key, m => m.Value))
                                ScripSymLst.Add(item.Value.ScripId);

                        if (ScripSymLst.Count() > 0)
                            ScripSymSelected = ScripSymLst[0];
                    }
                    else if (ScripSelectedSegment == ScripSegment.NEquity.ToString())
                    {
                        // NEquity symbols come from the separate NSE equity dictionary, in its
                        // enumeration order.
                        if (MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO != null)
                            ScripSymLst = MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO.Values.Cast<NseEquityBase>().Select(m => m.Symbol).ToList();


                        if (ScripSymLst.Count() > 0)
                            ScripSymSelected = ScripSymLst[0];
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Builds the display-name list. Only the chosen name is upper-cased; the list entries keep
        /// their original case.
        /// </summary>
        private void MWScripNameLst()
        {
            try
            {
                if (Selected_EXCH == Exchanges.ZALVITRO.ToString())
                {
                    if (ScripSelectedSegment == ScripSegment.Equity.ToString())
                    {
                        ScripNameLst = new List<string>();
                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null)
                            ScripNameLst = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(m => m.Category == "A").Select(m => m.ShortName).ToList();

                        // The null-conditional call means a null first name gives a null selection
                        // rather than an exception. A name with lowercase letters becomes a
                        // selection that matches no entry exactly.
                        if (ScripNameLst.Count() > 0)
                            ScripNameSelected = ScripNameLst[0]?.ToUpper();
                    }
                    else if (ScripSelectedSegment == ScripSegment.Debt.ToString())
                    {
                        ScripNameLst = new List<string>();
                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO != null)
                            ScripNameLst = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Cast<ScripMasterBase>().Where(m => m.Category == "B").Select(m => m.Scrip_Name).ToList();

                        if (ScripNameLst.Count() > 0)
                            ScripNameSelected = ScripNameLst[0]?.ToUpper();
                    }
                    else if (ScripSelectedSegment == ScripSegment.EGR.ToString())
                    {
                        ScripNameLst = new List<string>();
                        // EGR names are sorted by ScripName, a third ordering after the code and
                        // symbol lists.
                        if (MasterSharedMemory.objEGRMasterDictBaseZALVITRO != null)
                            foreach (var item in MasterSharedMemory.objEGRMasterDictBaseZALVITRO.OrderBy(m => m.Value.ScripName).ToDictionary(m => m.Key, m => m.Value))
                                ScripNameLst.Add(item.Value.ScripName);

                        if (ScripNameLst.Count() > 0)
                            ScripNameSelected = ScripNameLst[0]?.ToUpper();
                    }
                    else if (ScripSelectedSegment == ScripSegment.NEquity.ToString())
                    {
                        ScripNameLst = new List<string>();
                        if (MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO != null)
                            ScripNameLst = MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO.Values.Cast<NseEquityBase>().Select(m => m.CompanyName).ToList();

                        if (ScripNameLst.Count() > 0)
                            ScripNameSelected = ScripNameLst[0]?.ToUpper();
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Opens the info view for the current scrip. The property it passes depends on the
        /// segment, and any segment outside both groups opens nothing.
        /// </summary>
        private void OpenMarketDepth()
        {
            try
            {
                // Equity and Debt are compared against Segment names but EGR against the
                // ScripSegment name. This group passes ScripSelectedCode.
                if (ScripSelectedSegment == Segment.Equity.ToString() || ScripSelectedSegment == Segment.Debt.ToString() || ScripSelectedSegment == ScripSegment.EGR.ToString())
                {
                    CommonFunctions.openInfo(ScripSelectedCode);
                }
                else if (ScripSelectedSegment == Segment.Derivatives.ToString() || ScripSelectedSegment == Segment.COMM.ToString() || ScripSelectedSegment == Segment.MFIndia.ToString())
                {
                    // Derivatives, COMM and MFIndia pass ScripCodeSelected, a different property
                    // from ScripSelectedCode.
                    CommonFunctions.openInfo(ScripCodeSelected);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            } 
        }

        /// <summary>
        /// Exchange is recreated on each call, so calling this again does not duplicate the
        /// choices.
        /// </summary>
        private void DefaultInitialize()
        {
            Exchange = new List<string>();
            // Only null triggers the fallback below, so an empty string read from the settings is
            // kept as the selected exchange.
            Selected_EXCH = MainWindowVM.parserOS.GetSetting(CommonConstants.Tag_DefaultSettings, CommonConstants.Tag_Exchange);
            // Falls back to ZALVITRO when no default exchange is saved in the settings.
            if (Selected_EXCH == null)
                Selected_EXCH = Exchanges.ZALVITRO.ToString();

            // The choices are fixed at ZALVITRO then NSE, independent of the saved default.
            Exchange.Add(Exchanges.ZALVITRO.ToString());
            Exchange.Add(Exchanges.NSE.ToString());
        }

        /// <summary>
        /// These first two steps run before the scripLookupEnabled check, so the global code and
        /// corporate-action data update even when the lookups are skipped.
        /// </summary>
        private void LoadScripSelected()
        {
            GETInstance.GlobalScripSelectedCode = ScripSelectedCode;
            CorpActionData = CommonFunctions.GetCorpAction(ScripSelectedCode);
            // The block below runs only while scripLookupEnabled is true, and scripLookupEnabled is set back to true on every exit
            // path, so any caller that clears it skips the lookups for exactly one call.
            if (scripLookupEnabled)
            {
                쌖식 = false;
                // A code of 0 counts as no selection and clears both symbol and name.
                if (ScripSelectedCode != 0)
                {
                    // UpdateScripPool takes the code as an int.
                    UpdateScripPool((int)ScripSelectedCode);
                    if (Selected_EXCH == CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO.ToString())
                    {
                        // The lookup always uses Segment.Equity, whatever segment is selected. A
                        // null, empty or "NA" result counts as not found.
                        ScripSymSelected = CommonFunctions.GetScripId(ScripSelectedCode, CommonFrontEnd.Common.Enumerations.Exchange.ZALVITRO, Segment.Equity);
                        if (ScripSymSelected != null && ScripSymSelected != string.Empty && ScripSymSelected != "NA")
                        {
                            // The indexer requires the code to be present in
                            // objScripMasterDictAll. This method has no try/catch, so a missing
                            // key surfaces to the caller.
                            ScripNameSelected = MasterSharedMemory.objScripMasterDictAll[ScripSelectedCode].ScripName?.ToUpper();
                            // A status of "OK" or an empty string clears ErrorMsg. Any other text
                            // is shown as the error, for example a returned surveillance message.
                            string status = CommonFunctions.CheckForASMGSMScrips(ScripSelectedCode);

                            if (status.Equals("OK") || status.Equals(string.Empty))
                                ErrorMsg = string.Empty;
                            else
                                ErrorMsg = status;

                        }
                        else
                        {
                            // When the scrip is not found, only the symbol is cleared.
                            // ScripNameSelected and ErrorMsg keep whatever they held before.
                            ScripSymSelected = string.Empty;
                        }
                    }
                    else if (Selected_EXCH == CommonFrontEnd.Common.Enumerations.Exchange.NSE.ToString())
                    {
                        // The NSE branch looks the name up in objMastertxtDictBaseNSE, not the
                        // all-scrip dictionary used for ZALVITRO.
                        ScripSymSelected = CommonFunctions.GetScripId(ScripSelectedCode, CommonFrontEnd.Common.Enumerations.Exchange.NSE, Segment.Equity);
                        // Unlike ZALVITRO, NSE looks up only the name and does not check surveillance
                        // status.
                        if (ScripSymSelected != null && ScripSymSelected != string.Empty && ScripSymSelected != "NA")
                            ScripNameSelected = MasterSharedMemory.objMastertxtDictBaseNSE[ScripSelectedCode].ScripName?.ToUpper();
                        else
                            ScripSymSelected = string.Empty;
                    }
                }
                else
                {
                    ScripSymSelected = string.Empty;
                    ScripNameSelected = string.Empty;
                }
            }
            // This runs whether or not the block above ran, so a cleared scripLookupEnabled suppresses only the
            // next lookup.
            scripLookupEnabled = true;
        }

        #endregion
    }
}
