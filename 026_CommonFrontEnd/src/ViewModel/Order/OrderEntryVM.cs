/*
 * Works out, when the selected client id changes, the client name, participant code, client type
 * and status message shown on the order entry screen, and clears or fills the net position fields
 * for the selected scrip. OnClientSelectionChanged first decides whether the order is a BOW order,
 * then gives the selection a category: 0 for none or OWN, 1 for a BOW client, 2 for a regular
 * client. It then looks the client up in the shared master dictionaries or in the
 * ClientProfilingVM collection, depending on a PMS setting. UpdateScripNetPosition reads the
 * per-scrip entry in MemoryManager.ScripNetPosConDict and fills the six buy, sell and net display
 * strings, blanking any that are zero.
 */
using 슥;
namespace CommonFrontEnd.ViewModel.Order
{
    using Properties = CommonFrontEnd.Properties;
    using System;
    using System.Collections.Concurrent;
    using System.Collections.Generic;
    using System.Linq;
    using System.Runtime.CompilerServices;
    using CommonFrontEnd.Common;
    using static CommonFrontEnd.Common.Enumerations;
    using CommonFrontEnd.Model.Profiling;
    using CommonFrontEnd.SharedMemories;
    using CommonFrontEnd.ViewModel;
    using CommonFrontEnd.ViewModel.Profiling;
    using Common = CommonFrontEnd.Common;

    internal partial class OrderEntryVM : BaseViewModel
    {
        /// <summary>
        /// Runs only while clientIdLostFocusEnabled is true and sets it back to true at the end, so
        /// a caller can skip one pass by clearing the flag first. The outputs are properties and
        /// fields such as ClientName, txtParticipantCode, clienttypeselected and ErrorMsg; this
        /// method returns nothing.
        /// </summary>
        private void OnClientSelectionChanged()
        {
            try
            {
                // When the flag is false, none of the lookups run and the only effect is turning
                // the flag on again at the end.
                if (clientIdLostFocusEnabled)
                {
                    // Cleared at the start of every handled selection and not set back anywhere in
                    // this method.
                    clientTypeRefreshEnabled = false;

                    int Clienttypeset = 0;
                    bool BOWOrd = false;

                    // Cleared first so that a participant code from the previous client never
                    // stays on screen when the new lookup finds nothing.
                    txtParticipantCode = string.Empty;

                    // The order counts as BOW either when the BOW checkbox is ticked with the
                    // Equity segment, or whenever the segment is NEquity, whatever the checkbox
                    // says.
                    if ((chkBOWOrder && ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Equity.ToString()) || ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.NEquity.ToString())
                        BOWOrd = true;

                    // For a BOW order with a non-OWN BOW id, the category becomes 1 only if the id
                    // is in BOWClientIDinputlst. For example, id "A1" not in that list gives 0. If
                    // the list is null, no check is made and the category stays 1.
                    if ((BOWOrd) && BOWShortClientSelectedText != Common.Enumerations.Order.ClientTypes.OWN.ToString())
                    {
                        clienttypeselected = Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
                        Clienttypeset = 1;

                        if (BOWClientIDinputlst != null)
                        {
                            if (!BOWClientIDinputlst.Contains(BOWShortClientSelectedText))
                                Clienttypeset = 0;
                        }
                    }

                    // Makes sure the list exists, so the Contains calls below never run on null.
                    if (ClientIDinputlst == null)
                        ClientIDinputlst = new List<string>();

                    if (ClientIDinputlst != null)
                    {
                        // This test is only reached for non-BOW orders, so categories 1 and 2
                        // cannot both be set. A non-OWN id that is missing from ClientIDinputlst
                        // falls back to 0, which sends it to the final else branch.
                        if ((BOWOrd == false) && ShortClientSelectedText != Common.Enumerations.Order.ClientTypes.OWN.ToString())
                        {
                            Clienttypeset = 2;

                            if (!ClientIDinputlst.Contains(ShortClientSelectedText))
                                Clienttypeset = 0;
                        }

                        if (Clienttypeset == 1) //when BOW order end
                        {
                            if (!string.IsNullOrEmpty(BOWShortClientSelectedText))
                            {
                                if (MasterSharedMemory.objBOWClientMasterDictBase != null && MasterSharedMemory.objBOWClientMasterDictBase.Count > 0)
                                {
                                    // Finds the BOW client by matching FullLoginId. If no client
                                    // matches, the else branch below clears ErrorMsg.
                                    BowClientProfilingModel objBowClientMaster = MasterSharedMemory.objBOWClientMasterDictBase.Values.Where(x => x.FullLoginId == BOWShortClientSelectedText).FirstOrDefault();
                                    if (objBowClientMaster != null)
                                    {
                                        // ErrorMsg is used here to show the client's first and
                                        // last name, built with the two name resources as the
                                        // format string.
                                        string empName = string.Format(Properties.Resources.clientfirstname + " " + Properties.Resources.clientlastname, objBowClientMaster.FirstName, objBowClientMaster.LastName);
                                        ErrorMsg = empName;

                                        // Exchange id 1 is used by default and 2 for the NEquity
                                        // segment. It must match the participant entry's
                                        // ExchangeID.
                                        int ExchID = 1;
                                        if (ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.NEquity.ToString())
                                            ExchID = 2;

                                        if (MasterSharedMemory.objBowParticipantUserMaster != null && MasterSharedMemory.objBowParticipantUserMaster.Count > 0)
                                        {
                                            // The loop does not stop at the first match, so when
                                            // several entries match, the last one's
                                            // ParticipantCode wins.
                                            foreach (BowParticipantUserModel objBowPartMaster in MasterSharedMemory.objBowParticipantUserMaster)
                                            {
                                                if (ExchID == objBowPartMaster.ExchangeID && objBowPartMaster.ClientID == objBowClientMaster.FullLoginId && objBowPartMaster.Flag == Properties.Resources.MasterBowCTCLT)
                                                    txtParticipantCode = objBowPartMaster.ParticipantCode;
                                            }
                                        }
                                    }
                                    else
                                        ErrorMsg = string.Empty;
                                }
                            }
                        }
                        else if (Clienttypeset == 2)
                        {
                            // The PMS account setting picks the data source. If it is set to the
                            // configured yes value, the ClientProfilingVM collection is used;
                            // otherwise the blocked-aware MasterSharedMemory.objClientMasterDict
                            // is used.
                            string pmsacc = MainWindowVM.parser.GetSetting(Properties.Resources.OrderEntryUserSection, Properties.Resources.OrderEntryPMSAccKey);
                            if (pmsacc != null && pmsacc == Properties.Resources.ConfigValueYES)
                            {
                                // Each later Where(...).FirstOrDefault() relies on this Any check,
                                // so it always finds an element and never dereferences null.
                                if (ClientProfilingVM.GetInstance.ObjClientCollection.Any(x => x.FullLoginId == ShortClientSelectedText))
                                {
                                    ClientName = ClientProfilingVM.GetInstance.ObjClientCollection.Where(x => x.FullLoginId == ShortClientSelectedText).FirstOrDefault().CompleteClientId;
                                    // The participant code comes from the profile field for the
                                    // selected segment, such as Derivative, Currency, Equity or
                                    // Debt, Commodity, or EGR. Any other segment gets an empty
                                    // code.
                                    if (ScripSelectedSegment == Properties.Resources.SegmentDerivative)
                                        txtParticipantCode = ClientProfilingVM.GetInstance.ObjClientCollection.Where(x => x.FullLoginId == ShortClientSelectedText).FirstOrDefault().CPCodeDerivative;
                                    else if (ScripSelectedSegment == Properties.Resources.SegmentCurrency)
                                        txtParticipantCode = ClientProfilingVM.GetInstance.ObjClientCollection.Where(x => x.FullLoginId == ShortClientSelectedText).FirstOrDefault().CPCodeCurrency;
                                    else if (ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Equity.ToString() ||
                                                ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Debt.ToString())
                                        txtParticipantCode = ClientProfilingVM.GetInstance.ObjClientCollection.Where(x => x.FullLoginId == ShortClientSelectedText).FirstOrDefault().CPCodeEquity;
                                    else if (ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                                        txtParticipantCode = ClientProfilingVM.GetInstance.ObjClientCollection.Where(x => x.FullLoginId == ShortClientSelectedText).FirstOrDefault().CPCodeCommodity;
                                    else if (ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.EGR.ToString())
                                        txtParticipantCode = ClientProfilingVM.GetInstance.ObjClientCollection.Where(x => x.FullLoginId == ShortClientSelectedText).FirstOrDefault().CPCodeEGR;
                                    else
                                        txtParticipantCode = string.Empty;

                                    // A profile can hold a null segment code. Turning it into an
                                    // empty string keeps the INST check and the display below
                                    // consistent.
                                    if (txtParticipantCode == null)
                                        txtParticipantCode = string.Empty;

                                    clienttypeselected = ClientProfilingVM.GetInstance.ObjClientCollection.Where(x => x.FullLoginId == ShortClientSelectedText).FirstOrDefault().ClientType;

                                    // In Equity or Debt, an INST or SPLCLI client that has no
                                    // participant code shows "INST" in its place. The type
                                    // comparison ignores case and surrounding spaces.
                                    if (ScripSelectedSegment == Common.Enumerations.Segment.Equity.ToString() || ScripSelectedSegment == Common.Enumerations.Segment.Debt.ToString())
                                    {
                                        if (clienttypeselected.Trim().ToUpper() == Common.Enumerations.Order.ClientTypes.INST.ToString().Trim().ToUpper() || clienttypeselected.Trim().ToUpper() == Common.Enumerations.Order.ClientTypes.SPLCLI.ToString().Trim().ToUpper())
                                        {
                                            if (txtParticipantCode == string.Empty || txtParticipantCode == null)
                                                txtParticipantCode = Common.Enumerations.Order.ClientTypes.INST.ToString().ToUpper();
                                        }
                                    }

                                    // A client whose Status is not 1 gets the deactivation
                                    // message, filled with id, names, mobile and email. For a
                                    // client with Status 1, ErrorMsg is left as it was.
                                    if (ClientProfilingVM.GetInstance.ObjClientCollection.Any(x => x.FullLoginId == ShortClientSelectedText && x.Status != 1))
                                    {
                                        ClientProfilingModel objclientmas = ClientProfilingVM.GetInstance.ObjClientCollection.Where(x => x.FullLoginId == ShortClientSelectedText).FirstOrDefault();
                                        string strmsg = string.Format(Properties.Resources.DeactClientMsg, objclientmas.CompleteClientId, objclientmas.FirstName, objclientmas.LastName, objclientmas.MobileNumber, objclientmas.EmailID);
                                        ErrorMsg = strmsg;
                                    }

                                }
                                else if (ShortClientSelectedText == Common.Enumerations.Order.ClientTypes.OWN.ToString())
                                {
                                    clienttypeselected = Common.Enumerations.Order.ClientTypes.OWN.ToString();
                                    ClientName = string.Empty;
                                    clientinputEnabled = false;
                                    ErrorMsg = string.Empty;
                                }
                                else
                                {
                                    // An id that is not in the profiling collection clears the
                                    // name and message. The participant code stays empty from the
                                    // earlier reset.
                                    ClientName = string.Empty;
                                    ErrorMsg = string.Empty;
                                }
                            }
                            else
                            {
                                // The count covers only unblocked clients with the selected id, so
                                // a selected id that is blocked or absent takes the clearing branch.
                                int clntCount = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.IsBlocked == false && x.FullLoginId == ShortClientSelectedText).Count();
                                if (clntCount > 0)
                                {
                                    ClientName = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.IsBlocked == false && x.FullLoginId == ShortClientSelectedText).FirstOrDefault().CompleteClientId;
                                    // The same segment-to-code mapping is used as in the PMS
                                    // branch, but every lookup here is limited to unblocked master
                                    // entries.
                                    if (ScripSelectedSegment == Properties.Resources.SegmentDerivative)
                                        txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.IsBlocked == false && x.FullLoginId == ShortClientSelectedText).FirstOrDefault().CPCodeDerivative;
                                    else if (ScripSelectedSegment == Properties.Resources.SegmentCurrency)
                                        txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.IsBlocked == false && x.FullLoginId == ShortClientSelectedText).FirstOrDefault().CPCodeCurrency;
                                    else if (ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Equity.ToString() ||
                                                ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Debt.ToString())
                                        txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.IsBlocked == false && x.FullLoginId == ShortClientSelectedText).FirstOrDefault().CPCodeEquity;
                                    else if (ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                                        txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.IsBlocked == false && x.FullLoginId == ShortClientSelectedText).FirstOrDefault().CPCodeCommodity;
                                    else if (ScripSelectedSegment == Common.Enumerations.Order.ScripSegment.EGR.ToString())
                                        txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.IsBlocked == false && x.FullLoginId == ShortClientSelectedText).FirstOrDefault().CPCodeEgr;
                                    else
                                        txtParticipantCode = string.Empty;

                                    clienttypeselected = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.IsBlocked == false && x.FullLoginId == ShortClientSelectedText).FirstOrDefault().ClientType;

                                    // Unlike the PMS branch, EGR is also included in the segments
                                    // where INST or SPLCLI clients fall back to "INST".
                                    if (ScripSelectedSegment == Common.Enumerations.Segment.Equity.ToString() || ScripSelectedSegment == Common.Enumerations.Segment.EGR.ToString() || ScripSelectedSegment == Common.Enumerations.Segment.Debt.ToString())
                                    {
                                        if (clienttypeselected.Trim().ToUpper() == Common.Enumerations.Order.ClientTypes.INST.ToString().Trim().ToUpper() || clienttypeselected.Trim().ToUpper() == Common.Enumerations.Order.ClientTypes.SPLCLI.ToString().Trim().ToUpper())
                                        {
                                            if (txtParticipantCode == string.Empty || txtParticipantCode == null)
                                                txtParticipantCode = Common.Enumerations.Order.ClientTypes.INST.ToString().ToUpper();
                                        }
                                    }
                                    if (!string.IsNullOrEmpty(ShortClientSelectedText))
                                    {
                                        // The dictionary can hold another entry with the same
                                        // FullLoginId that is marked blocked. When one exists, its
                                        // details fill the deactivation message.
                                        if (MasterSharedMemory.objClientMasterDict.Values.Any(x => x.IsBlocked == true && x.FullLoginId == ShortClientSelectedText))
                                        {
                                            MasterSharedMemory.ClientMaster objcvlient = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.IsBlocked == true && x.FullLoginId == ShortClientSelectedText).FirstOrDefault();
                                            string strmsg = string.Format(Properties.Resources.DeactClientMsg, objcvlient.CompleteClientId, objcvlient.FirstName, objcvlient.LastName, objcvlient.MobileNumber, objcvlient.EmailID);
                                            ErrorMsg = strmsg;
                                        }
                                    }
                                }
                                else if (ShortClientSelectedText == Common.Enumerations.Order.ClientTypes.OWN.ToString())
                                {
                                    clienttypeselected = Common.Enumerations.Order.ClientTypes.OWN.ToString();
                                    ClientName = string.Empty;
                                    clientinputEnabled = false;
                                    ErrorMsg = string.Empty;
                                }
                                else
                                {
                                    ClientName = string.Empty;
                                    ErrorMsg = string.Empty;
                                }

                                if (ScripSelectedSegment == Common.Enumerations.Segment.NEquity.ToString())
                                {
                                    if (!string.IsNullOrEmpty(BOWShortClientSelectedText))
                                    {
                                        if (MasterSharedMemory.objBOWClientMasterDictBase.Values.Any(x => x.IsBlocked == true && x.FullLoginId == BOWShortClientSelectedText))
                                        {
                                            BowClientProfilingModel objcvlient = MasterSharedMemory.objBOWClientMasterDictBase.Values.Where(x => x.IsBlocked == true && x.FullLoginId == BOWShortClientSelectedText).FirstOrDefault();
                                            string strmsg = string.Format(Properties.Resources.clientfirstname + " " + Properties.Resources.clientlastname, objcvlient.FirstName, objcvlient.LastName);
                                            ErrorMsg = strmsg;
                                        }
                                    }
                                }
                            }
                        }
                        else
                        {
                            // Category 0 comes here: an OWN selection, or a client id that failed
                            // the list checks above.
                            if (BOWOrd)
                            {
                                if (BOWShortClientSelectedText == Common.Enumerations.Order.ClientTypes.OWN.ToString())
                                {
                                    // For OWN, the client type is set only when it does not
                                    // already equal the MasterCTOWN resource, so a type that
                                    // already matches is kept as it is.
                                    if (clienttypeselected != Properties.Resources.MasterCTOWN)
                                    {
                                        clienttypeselected = Common.Enumerations.Order.ClientTypes.OWN.ToString();
                                    }
                                    ClientName = string.Empty;
                                    ErrorMsg = string.Empty;
                                    // BOW client input is turned off for OWN and on for any other
                                    // BOW id.
                                    BOWclientinputEnabled = false;
                                }
                                else
                                {
                                    BOWclientinputEnabled = true;
                                }
                            }
                            else
                            {
                                if (ShortClientSelectedText == Common.Enumerations.Order.ClientTypes.OWN.ToString())
                                {
                                    if (clienttypeselected != Properties.Resources.MasterCTOWN)
                                    {
                                        clienttypeselected = Common.Enumerations.Order.ClientTypes.OWN.ToString();
                                    }
                                    ClientName = string.Empty;
                                    ErrorMsg = string.Empty;
                                    clientinputEnabled = false;
                                }
                                else
                                {
                                    // A client type other than INST or SPLCLI clears the name,
                                    // participant code and message. INST and SPLCLI types keep
                                    // their values here. This comparison is case-sensitive, unlike
                                    // the Trim and ToUpper comparisons above.
                                    if (clienttypeselected != null)
                                    {
                                        if (!(clienttypeselected.Equals(Common.Enumerations.Order.ClientTypes.INST.ToString())) &&
                                            !(clienttypeselected.Equals(Common.Enumerations.Order.ClientTypes.SPLCLI.ToString()))
                                        )
                                        {
                                            ClientName = string.Empty;
                                            txtParticipantCode = string.Empty;
                                            ErrorMsg = string.Empty;
                                        }
                                    }
                                    // Whatever the client type, an empty id or an id missing from
                                    // ClientIDinputlst still clears the name and message.
                                    if (string.IsNullOrEmpty(ShortClientSelectedText) || !ClientIDinputlst.Contains(ShortClientSelectedText))
                                    {
                                        ClientName = string.Empty;
                                        ErrorMsg = string.Empty;
                                    }
                                    if(!string.IsNullOrEmpty(ShortClientSelectedText))
                                    ApplyDefaultFocus(ShortClientSelectedText);
                                }
                            }
                        }
                    }
                }

                clientIdLostFocusEnabled = true;//first time false
            }
            catch (Exception e)
            {
                // The exception is logged and not rethrown. Fields assigned before the failure
                // keep their new values, and the flag at the end stays unchanged because the catch
                // skips it.
                Common.ExceptionUtility.LogError(e, -1, Properties.Resources.LogErrorSource);
            }
        }

        public void ProcessNetPositionUpdate(string scripCodeText, List<KeyValuePair<string, Object>> positionUpdates)
        {
            try
            {
                // A non-numeric scrip code makes Convert.ToInt64 throw. The catch below logs it
                // without touching the display fields.
                long token = Convert.ToInt64(scripCodeText);

                // Both ScripSelectedCode and ScripCodeSelected are checked, so either scrip
                // property can match. An update for another scrip, or a null or empty update list,
                // goes to the clearing branch.
                if (positionUpdates != null && positionUpdates.Count() > 0 && (ScripSelectedCode == Convert.ToInt64(scripCodeText) || ScripCodeSelected == Convert.ToInt64(scripCodeText)))
                {
                    var query = from merge in positionUpdates.AsParallel()
                                group merge.Value by Convert.ToInt64(merge.Key.Split(new char[] { '_' })[0])
                                    into ordersbytoken
                                    select new
                                    {
                                        token = ordersbytoken.Key,
                                        resultant = ordersbytoken.ToList()
                                    };

                    foreach (var v in query)
                    {
                    }
                }
                else
                {
                    // The six net position strings are blanked together, so the screen never mixes
                    // values from two scrips.
                    BuyPosition = string.Empty;
                    SellPosition = string.Empty;
                    AvgBuyPosition = string.Empty;
                    AvgSellPosition = string.Empty;
                    NetPositionNetValue = string.Empty;
                    NetPositionNetQty = string.Empty;
                }
            }
            catch (Exception x)
            {
                // Errors are logged with the same -1 id and error source as the client handler.
                Common.ExceptionUtility.LogError(x, -1, Properties.Resources.LogErrorSource);
            }
        }

        /// <summary>
        /// Does not catch exceptions, so a failing lookup reaches the caller.
        /// </summary>
        private void UpdateScripNetPosition(long scripCode)
        {
            // The fast order entry view's net position is refreshed first, whenever that instance
            // exists, even when scripCode is not the selected scrip.
            if (FastOrderEntryViewModel.objFOE != null)
            {
                FastOrderEntryViewModel.GetInstance.PopulateFOENetPosition();
            }
            if (ScripSelectedCode == scripCode || ScripCodeSelected == scripCode)
            {
                if (MemoryManager.ScripNetPosConDict.ContainsKey(scripCode))
                {
                    // A zero quantity shows blank text instead of "0", and its average rate is
                    // blanked with it. The sell and net sections below follow the same rule.
                    if (MemoryManager.ScripNetPosConDict[scripCode].BuyQty == 0)
                    {
                        BuyPosition = string.Empty;
                        AvgBuyPosition = string.Empty;
                    }
                    else
                    {
                        BuyPosition = MemoryManager.ScripNetPosConDict[scripCode].BuyQty.ToString();
                        AvgBuyPosition = MemoryManager.ScripNetPosConDict[scripCode].AvgBuyRateString;
                    }

                    if (MemoryManager.ScripNetPosConDict[scripCode].SellQty == 0)
                    {
                        SellPosition = string.Empty;
                        AvgSellPosition = string.Empty;
                    }
                    else
                    {
                        SellPosition = MemoryManager.ScripNetPosConDict[scripCode].SellQty.ToString();
                        AvgSellPosition = MemoryManager.ScripNetPosConDict[scripCode].AvgSellRateString;
                    }

                    if (MemoryManager.ScripNetPosConDict[scripCode].NetQty == 0)
                    {
                        NetPositionNetQty = string.Empty;
                        NetPositionNetValue = string.Empty;
                    }
                    else
                    {
                        // The scrip must be present in objScripMasterDictAll, because the indexer
                        // throws when the key is missing. Only non-zero net positions reach this
                        // lookup.
                        long QuantityMultiplier = MasterSharedMemory.objScripMasterDictAll[scripCode].QuantityMultiplier;
                        int Precision = MasterSharedMemory.objScripMasterDictAll[scripCode].Precision;

                        NetPositionNetQty = MemoryManager.ScripNetPosConDict[scripCode].NetQty.ToString();
                        // The stored net value is divided by net quantity times the quantity
                        // multiplier times the tradable lot value, and later by 10 raised to
                        // Precision. For example, a net value of 2,500,000 with quantity 10,
                        // multiplier 1 and lot value 1 gives 250,000; with Precision 2 that
                        // becomes 2500 and is printed through ValueFormat2.
                        double netvalue = MemoryManager.ScripNetPosConDict[scripCode].NetValue_d / (MemoryManager.ScripNetPosConDict[scripCode].NetQty * QuantityMultiplier * Common.CommonFunctions.GetTradableLotValue(scripCode));
                        // Scrips with precision 4 use the ValueFormat7 resource format, and all
                        // other precisions use ValueFormat2.
                        if (Precision == 4)
                            NetPositionNetValue = string.Format(Properties.Resources.ValueFormat7, (netvalue / Math.Pow(10, Precision)));
                        else
                            NetPositionNetValue = string.Format(Properties.Resources.ValueFormat2, (netvalue / Math.Pow(10, Precision)));
                    }
                }
                else
                {
                    // The selected scrip has no net position entry, so all six fields are cleared.
                    BuyPosition = string.Empty;
                    SellPosition = string.Empty;
                    AvgBuyPosition = string.Empty;
                    AvgSellPosition = string.Empty;
                    NetPositionNetValue = string.Empty;
                    NetPositionNetQty = string.Empty;
                }
            }
            else
            {
                // If the scrip is not the selected one but has a net position entry, the method
                // returns and leaves the displayed values unchanged. The fields are cleared only
                // when that scrip has no entry.
                if (MemoryManager.ScripNetPosConDict.ContainsKey(scripCode))
                {
                    return;
                }
                BuyPosition = string.Empty;
                SellPosition = string.Empty;
                AvgBuyPosition = string.Empty;
                AvgSellPosition = string.Empty;
                NetPositionNetValue = string.Empty;
                NetPositionNetQty = string.Empty;
            }
        }
    }
}
