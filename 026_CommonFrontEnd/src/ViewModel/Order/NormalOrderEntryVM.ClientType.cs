/*
 * Refreshes the order-entry client fields whenever the selected client type changes.
 * OnChangeofClientType first decides whether the order uses the BOW client box or the normal
 * short-client box. It then clears the client name, participant (CP) code and ErrorMsg. Next it
 * looks the entered client up in MasterSharedMemory, either in the BOW client and BOW participant
 * tables or in the client master dictionary, and picks a segment-specific CP code. Finally it
 * calls AssignClientTypeTxtChange and OnCheckClientTypeChange and sets ClientIDFlag.
 * EnableDisableClientIdCPCode separately locks or unlocks CP-code input by segment and client
 * type, and reopens the short-client box when an "OWN" placeholder is left in it.
 */
#region Using Directives
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.SharedMemories;
using System;
using System.Linq;
using System.Linq.Expressions;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
#endregion Using Directives

namespace CommonFrontEnd.ViewModel.Order
{
    partial class OrderEntryVM : BaseViewModel
    {
        #region private_methods

        /// <summary>
        /// this method is called when client type is changed and firt name & last name have been set
        /// </summary>
        private void OnChangeofClientType()
        {
            // With no client type selected the method does nothing, and ClientIDFlag is left
            // unchanged too.
            if (clienttypeselected != null)
            {
                var isBowClient = false;
                // The BOW path is taken when the BOW checkbox is ticked and the segment is Equity,
                // or whenever the segment is NEquity, whether or not the checkbox is ticked.
                if ((chkBOWOrder && ScripSelectedSegment == ScripSegment.Equity.ToString()) || ScripSelectedSegment == ScripSegment.NEquity.ToString())
                {
                    isBowClient = true;
                    BOWclientinputEnabled = true;

                }
                // The lookup block runs only when ClientIDFlag is true on entry. This method sets
                // the flag true at its end, so only code elsewhere can turn it off. The OWN
                // handling and the CLIENT Derivative/Currency clearing after this block run either
                // way.
                if (ClientIDFlag)
                {
                    // ChangeShortClient is assigned false both before and after
                    // AssignShortClientTxtFromGlobal, so it ends up false whatever that call
                    // leaves it as.
                    ChangeShortClient = false;
                    ClientName = string.Empty;
                    if (isBowClient)
                    {
                        AssignShortClientTxtFromGlobal();
                        ChangeShortClient = false;
                        txtParticipantCode = string.Empty;
                        ClientName = string.Empty;
                        ErrorMsg = string.Empty;
                        // An empty BOW login leaves the participant code, name and ErrorMsg
                        // cleared.
                        if (!string.IsNullOrEmpty(BOWShortClientSelectedText))
                        {
                            // The BOW client is matched on LoginId. If several records share it,
                            // the first in the dictionary's value order is used.
                            var objBow = MasterSharedMemory.objBOWClientMasterDictBase.Values.Where(x => x.LoginId == BOWShortClientSelectedText).FirstOrDefault();
                            if (objBow != null)
                            {
                                if (MasterSharedMemory.objBowParticipantUserMaster != null && MasterSharedMemory.objBowParticipantUserMaster.Count > 0)
                                {
                                    // Exchange id 1 stands for BOW Equity and 2 for NEquity. Only
                                    // these two segments can reach this point, because isBowClient
                                    // requires one of them.
                                    int Exchnageid = 1;
                                    if (ScripSelectedSegment == ScripSegment.NEquity.ToString())
                                        Exchnageid = 2;
                                    foreach (Model.Profiling.BowParticipantUserModel participant in MasterSharedMemory.objBowParticipantUserMaster)
                                    {
                                        // The loop never breaks, so the last participant that
                                        // matches the exchange and client and has Flag "Y" wins.
                                        // If none match, txtParticipantCode stays empty from the
                                        // clearing above.
                                        if (Exchnageid == participant.ExchangeID && participant.ClientID == objBow.FullLoginId && participant.Flag == "Y")//only allow PCode for which BOW account Y found
                                            txtParticipantCode = participant.ParticipantCode;

                                    }
                                }
                                // ErrorMsg is used here as display text for the BOW client's first
                                // and last name. It is set even when no participant code was
                                // found.
                                ErrorMsg = String.Format("{0} {1}", objBow.FirstName, objBow.LastName);
                            }

                        }
                    }
                    // For OWN, the CP code is cleared and the relevant short-client box is filled
                    // with "OWN" and locked. The BOW box or the normal box is used according to
                    // isBowClient.
                    if (clienttypeselected == ClientTypes.OWN.ToString())
                    {

                        txtParticipantCode = string.Empty;
                        if (isBowClient)
                        {
                            BOWShortClientSelectedText = ClientTypes.OWN.ToString();
                            BOWclientinputEnabled = false;
                        }
                        else
                        {
                            ShortClientSelectedText = ClientTypes.OWN.ToString();
                            clientinputEnabled = false;
                        }
                    }
                    else
                    {
                        // For any other type the normal short-client box is re-enabled, even on
                        // the BOW path.
                        clientinputEnabled = true;
                        AssignShortClientTxtFromGlobal();
                        ChangeShortClient = false;
                        // The count of records whose short or complete id matches guards the
                        // FirstOrDefault calls below, so they cannot return null inside this
                        // branch.
                        int ClientNameCount = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).Select(x => x).Count(); ;
                        if (ClientNameCount > 0)
                        {
                            ClientName = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).FirstOrDefault().CompleteClientId;

                            // These segment names are compared as literal strings. Derivative and
                            // Currency take the stored code as-is, even when it is null. EGR,
                            // Equity and Debt fall back when the code is missing.
                            if (ScripSelectedSegment == "Derivative")
                            {
                                txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).FirstOrDefault().CPCodeDerivative;
                            }
                            else if (ScripSelectedSegment == "Currency")
                            {
                                txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).FirstOrDefault().CPCodeCurrency;
                            }
                            else if (ScripSelectedSegment == "EGR")
                            {
                                txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).FirstOrDefault().CPCodeEgr;
                                // When the record has no EGR code, an INST or SPLCLI record gets
                                // the literal "INST" and any other gets an empty code. For
                                // example, ClientType "inst" with a null CPCodeEgr upper-cases to
                                // "INST", so txtParticipantCode becomes "INST".
                                if (txtParticipantCode == null)
                                {
                                    if (MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).FirstOrDefault().ClientType.ToUpper() == "INST" ||
                                     MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).FirstOrDefault().ClientType.ToUpper() == ClientTypes.SPLCLI.ToString())
                                        txtParticipantCode = "INST";
                                    else
                                        txtParticipantCode = string.Empty;
                                }
                            }
                            else if (ScripSelectedSegment == ScripSegment.Equity.ToString() ||
                                           ScripSelectedSegment == ScripSegment.Debt.ToString())
                            {
                                // Equity and Debt share the equity CP code and use the same
                                // INST/SPLCLI fallback as EGR.
                                txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).FirstOrDefault().CPCodeEquity;
                                if (txtParticipantCode == null)
                                {
                                    if (MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).FirstOrDefault().ClientType.ToUpper() == "INST" ||
                                    MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).FirstOrDefault().ClientType.ToUpper() == ClientTypes.SPLCLI.ToString())
                                        txtParticipantCode = "INST";
                                    else
                                        txtParticipantCode = string.Empty;
                                }
                            }
                        }
                        // The second pass re-reads the code using the selected client type. It
                        // repeats the count test because the first-pass values stay in place when
                        // nothing below overrides them.
                        if (ClientNameCount > 0)
                        {
                            if (!string.IsNullOrEmpty(ShortClientSelectedText))
                            {
                                // This pass runs only when the text equals some record's
                                // ShortClientId. Text that matches only a CompleteClientId keeps
                                // the first-pass results.
                                if (MasterSharedMemory.objClientMasterDict.Any(x => x.Value.ShortClientId == ShortClientSelectedText))
                                {
                                    // For INST, the Derivative and Currency codes are read only
                                    // from a record whose ClientType equals the selected type.
                                    // Otherwise the null-conditional yields null. Any other
                                    // segment keeps its first-pass code.
                                    if (clienttypeselected == ClientTypes.INST.ToString())
                                    {
                                        if (ScripSelectedSegment == "Derivative")
                                            txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => (x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText) && x.ClientType == clienttypeselected).FirstOrDefault()?.CPCodeDerivative;


                                        if (ScripSelectedSegment == "Currency")
                                            txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => (x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText) && x.ClientType == clienttypeselected).FirstOrDefault()?.CPCodeCurrency;

                                    }
                                    else if (clienttypeselected == ClientTypes.SPLCLI.ToString())
                                    {
                                        // For SPLCLI, the Derivative lookup matches on
                                        // ShortClientId alone, while the Currency lookup also
                                        // accepts CompleteClientId.
                                        if (ScripSelectedSegment == "Derivative")
                                            txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText && x.ClientType == clienttypeselected).FirstOrDefault()?.CPCodeDerivative;


                                        if (ScripSelectedSegment == "Currency")
                                            txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => (x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText) && x.ClientType == clienttypeselected).FirstOrDefault()?.CPCodeCurrency;
                                    }
                                    else
                                    if (clienttypeselected == ClientTypes.CLIENT.ToString())
                                    {
                                        // For CLIENT, Equity/Debt and EGR are recomputed with the
                                        // same "INST" fallback. Any other segment clears both the
                                        // code and ErrorMsg.
                                        if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString() ||
                                            ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString())
                                        {
                                            txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).FirstOrDefault()?.CPCodeEquity;
                                            if (txtParticipantCode == null)
                                            {
                                                if (MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).FirstOrDefault().ClientType.ToUpper() == "INST" ||
                                                MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).FirstOrDefault().ClientType.ToUpper() == ClientTypes.SPLCLI.ToString())
                                                    txtParticipantCode = "INST";
                                                else
                                                    txtParticipantCode = string.Empty;
                                            }

                                        }
                                        else if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.EGR.ToString())
                                        {
                                            txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).FirstOrDefault()?.CPCodeEgr;
                                            if (txtParticipantCode == null)
                                            {
                                                if (MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).FirstOrDefault().ClientType.ToUpper() == "INST" ||
                                                MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText || x.CompleteClientId == ShortClientSelectedText).FirstOrDefault().ClientType.ToUpper() == ClientTypes.SPLCLI.ToString())
                                                    txtParticipantCode = "INST";
                                                else
                                                    txtParticipantCode = string.Empty;
                                            }


                                        }
                                        else
                                        {
                                            txtParticipantCode = string.Empty;
                                            ErrorMsg = string.Empty;
                                        }
                                    }
                                    else
                                    {
                                        // Any other selected type clears the CP code and the
                                        // details text.
                                        txtParticipantCode = string.Empty;
                                        ErrorMsg = string.Empty;
                                    }

                                    // ErrorMsg becomes the space-separated complete id, first
                                    // name, last name, mobile number and email of the first record
                                    // with this short id.
                                    if (MasterSharedMemory.objClientMasterDict.Values.Any(x => x.ShortClientId == ShortClientSelectedText))//ShortCliinetSelectedTExt not 'OWN'
                                    {
                                        var ddd = MasterSharedMemory.objClientMasterDict.Values.Where(x => x.ShortClientId == ShortClientSelectedText).FirstOrDefault();
                                        string str = string.Format("{0} {1} {2} {3} {4}", ddd.CompleteClientId, ddd.FirstName, ddd.LastName, ddd.MobileNumber, ddd.EmailID);

                                        ErrorMsg = str;

                                    }
                                    if (!string.IsNullOrEmpty(ShortClientSelectedText))
                                    {
                                        // FirstOrDefault on the dictionary returns a default pair
                                        // with a null key when nothing matches. The null check and
                                        // ContainsKey then skip the type comparison.
                                        string sKey = MasterSharedMemory.objClientMasterDict.FirstOrDefault(x => x.Value.ShortClientId == ShortClientSelectedText).Key;
                                        string clitype = string.Empty;
                                        if (sKey != null)
                                        {
                                            if (MasterSharedMemory.objClientMasterDict.ContainsKey(sKey))
                                                clitype = MasterSharedMemory.objClientMasterDict[sKey].ClientType;
                                            // When the record's own type differs from the selected
                                            // type, the values are kept only for Equity, EGR or
                                            // Debt with an INST or SPLCLI record. For example, a
                                            // CLIENT selection with an INST record in Derivative
                                            // clears the name, code and details. EGR is compared
                                            // here against the Segment enum's name rather than
                                            // ScripSegment.
                                            if (clitype != clienttypeselected)
                                            {
                                                if ((ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString() ||
                                                    ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Segment.EGR.ToString() ||
                                                    ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString()) &&
                                                    (clitype == "INST" || clitype == "SPLCLI"))
                                                {
                                                    //user intentionally wants to place against this specific client type,
                                                    //hence keep ClientName and CP code
                                                }
                                                else
                                                {
                                                    //user is trying to place against mismatching client type, so clear ClientName and CP Code
                                                    ClientName = string.Empty;
                                                    txtParticipantCode = string.Empty;
                                                    ErrorMsg = string.Empty;
                                                }
                                            }
                                            else
                                            {
                                                //client types matched, nothing to do, client name and cp code already set
                                            }
                                        }
                                    }
                                    // With no CP code, the client details are cleared as well, so
                                    // the details only show alongside a code.
                                    if (string.IsNullOrEmpty(txtParticipantCode))
                                    {
                                        ErrorMsg = string.Empty;
                                    }
                                }
                                else
                                {
                                    //This is clientid entered by user

                                }
                            }

                        }
                    }
                    // These follow-up calls run only after the lookup block, that is, only when
                    // ClientIDFlag was true.
                    AssignClientTypeTxtChange();
                    OnCheckClientTypeChange();
                }
                // OWN is applied again outside the flag check, so an OWN selection always ends
                // with "OWN" in the relevant box and an empty CP code.
                if (clienttypeselected == ClientTypes.OWN.ToString())
                {
                    if (isBowClient)
                        BOWShortClientSelectedText = ClientTypes.OWN.ToString();
                    else
                        ShortClientSelectedText = ClientTypes.OWN.ToString();
                    txtParticipantCode = string.Empty;
                }
                // A CLIENT selection in Derivative or Currency always ends with an empty CP code,
                // overriding any code found above.
                if (clienttypeselected == ClientTypes.CLIENT.ToString())
                {
                    if (ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString() ||
                        ScripSelectedSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString())
                    {
                        txtParticipantCode = string.Empty;

                    }
                }


                // The flag is left true so the next type change performs the full lookup, unless
                // code elsewhere resets it.
                ClientIDFlag = true;

            }
        }
        /// <summary>
        /// To Allow or Disallow inputing the participant Code or CP Code To the textbox when the Client type Client Its Allowed
        /// When the client is Institutional or Special Client,You wont be allowed
        /// </summary>
        private void EnableDisableClientIdCPCode()
        {
            // With no client type selected, the enabled flags are left untouched.
            if (clienttypeselected != null)
            {
                /// IF any of Equity,Debt or EGR if the Client type is institutional then disable Cp code and Client Id input
                if (new string[] { "Equity", "Debt", ScripSegment.EGR.ToString() }.Any(x => x == ScripSelectedSegment))
                {
                    if (clienttypeselected.ToUpper() == "CLIENT" || clienttypeselected == "SPLCLI" || clienttypeselected == "INST")
                    {
                        IsClientIDCpCdEnabled = false;
                    }
                    else
                    {
                        IsClientIDCpCdEnabled = true;
                    }
                }
                /// IF any of Derivative,Currency or Commodity if the Client type is IND or Special Client then disable Cp code and Client Id input
                else if (new string[] { "Derivative", "Currency", "Commodity" }.Any(x => x == ScripSelectedSegment))
                {
                    if (clienttypeselected == "SPLCLI" || clienttypeselected == "INST")
                    {
                        IsClientIDCpCdEnabled = false;
                    }
                    else
                    {
                        IsClientIDCpCdEnabled = true;
                    }
                }
                // This uses the same BOW test as OnChangeofClientType: the checkbox with Equity,
                // or NEquity alone.
                var isBowClient = false;
                if ((chkBOWOrder && ScripSelectedSegment == ScripSegment.Equity.ToString()) || ScripSelectedSegment == ScripSegment.NEquity.ToString())
                {
                    isBowClient = true;
                }
                // Every type other than OWN unlocks the matching short-client box and removes an
                // "OWN" placeholder so the user can type a client.
                if (clienttypeselected != "OWN")
                {
                    if (isBowClient)
                    {
                        BOWclientinputEnabled = true;
                        // Only the exact text "OWN" is cleared, and a real client already typed is
                        // kept.
                        if (BOWShortClientSelectedText == "OWN")
                        {
                            BOWShortClientSelectedText = String.Empty;
                        }
                    }
                    else
                        clientinputEnabled = true;

                    // The normal box's "OWN" is cleared even on the BOW path, where only the BOW
                    // box was re-enabled.
                    if (ShortClientSelectedText == "OWN")
                    {
                        ShortClientSelectedText = "";
                    }
                }
            }
        }
        #endregion
    }

}
