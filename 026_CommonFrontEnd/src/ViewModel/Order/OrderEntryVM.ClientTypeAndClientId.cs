/*
 * Keeps the order-entry client fields consistent with each other: the client type, the client ID
 * text (ordinary or BOW), the participant code, the displayed client name and the client detail
 * message in ErrorMsg. OnClientTypeChanged rebuilds these fields from the MasterSharedMemory
 * client masters when the type changes. HandleClientIDCpCdIsReadOnly sets IsClientIDCpCdEnabled
 * from the segment and type, and clears REQUEST placeholder text. OnClientIDLostFocus works in the
 * other direction, deriving the client type from the typed ID when the user tabs out. The two
 * event paths hold each other off with two flags: OnClientIDLostFocus clears
 * clientTypeRefreshEnabled and OnClientTypeChanged restores it at its end, while
 * OnClientTypeChanged clears clientIdLostFocusEnabled and OnClientIDLostFocus restores it at its
 * end.
 */
namespace CommonFrontEnd.ViewModel.Order
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.Model;
    using CommonFrontEnd.Model.Profiling;
    using CommonFrontEnd.SharedMemories;
    using CommonFrontEnd.ViewModel;
    using System.Linq;
    using System;
    using System.Windows.Input;

    partial class OrderEntryVM : BaseViewModel
    {
        #region Events 

        /// <summary>
        /// Works in three stages: a lookup in the BOW master, a lookup in the ordinary master keyed
        /// by segment, and a final OWN/CLIENT enforcement that runs even when the refresh is
        /// disabled. A null clienttypeselected skips everything, including the reset of
        /// clientTypeRefreshEnabled at the end.
        /// </summary>
        void OnClientTypeChanged()
        {
            if (clienttypeselected != null)
            {
                // Because && binds tighter than ||, Equity counts as BOW only when chkBOWOrder is
                // set, while NEquity counts as BOW whatever chkBOWOrder holds. The other two
                // methods use the same expression, so all three agree on BOW mode.
                var IsBOW = false;
                //BOW ISIN
                if (chkBOWOrder && ScripSelectedSegment == Enumerations.Order.ScripSegment.Equity.ToString() || ScripSelectedSegment == Enumerations.Order.ScripSegment.NEquity.ToString())
                {
                    IsBOW = true;
                    // This runs before the refresh check, so BOW input is enabled even when
                    // clientTypeRefreshEnabled is false. The OWN branch below may disable it
                    // again.
                    BOWclientinputEnabled = true;
                }

                // The whole refresh below runs only while clientTypeRefreshEnabled is true. OnClientIDLostFocus sets it
                // false while it works, and it is set back to true at the end of this method.
                if (clientTypeRefreshEnabled)
                {
                    // clientIdLostFocusEnabled is set false here and again after each LostFocusClientID call.
                    // OnClientIDLostFocus skips its body while clientIdLostFocusEnabled is false.
                    clientIdLostFocusEnabled = false;
                    // ClientName is cleared at the start of every refresh. Only the non-BOW path
                    // below fills it again, and only when at least one client passes the circuit
                    // filter.
                    ClientName = string.Empty;

                    // The BOW path fills only the participant code and a "Client:" message, both
                    // taken from the BOW masters. ClientName stays empty on this path.
                    if (IsBOW)
                    {
                        // LostFocusClientID runs before the BOW fields are reset. Any value it
                        // leaves in txtParticipantCode, ClientName or ErrorMsg is therefore
                        // overwritten by the lines that follow.
                        LostFocusClientID();
                        clientIdLostFocusEnabled = false;
                        txtParticipantCode = string.Empty;

                        ClientName = string.Empty;
                        ErrorMsg = string.Empty;

                        if (!string.IsNullOrEmpty(BOWShortClientSelectedText))
                        {
                            // Scans the BOW master values for a FullLoginId equal to the typed BOW
                            // text. If nothing matches, clientMasterObject is null and both the
                            // code and the message stay empty.
                            var clientMasterObject = Enumerable.Where(MasterSharedMemory.objBOWClientMasterDictBase.Values, x => x.FullLoginId == BOWShortClientSelectedText).FirstOrDefault();
                            if (clientMasterObject != null)
                            {
                                //CP Code
                                if (MasterSharedMemory.objBowParticipantUserMaster != null && MasterSharedMemory.objBowParticipantUserMaster.Count > 0)
                                {
                                    // The exchange ID is 1 by default and 2 only for NEquity, so
                                    // Equity BOW orders match participant rows whose ExchangeID is
                                    // 1.
                                    int exchangeId = 1;//ZALVITRO
                                    if (ScripSelectedSegment == Enumerations.Order.ScripSegment.NEquity.ToString()) exchangeId = 2;

                                    // The loop has no break, so every row that matches the
                                    // exchange, the client and Flag "U" overwrites the code, and
                                    // the last matching row wins. With no matching row, the code
                                    // stays empty from the earlier reset.
                                    foreach (var item in MasterSharedMemory.objBowParticipantUserMaster)
                                    {
                                        if (exchangeId == item.ExchangeID && item.ClientID == clientMasterObject.FullLoginId && item.Flag == "U")
                                            txtParticipantCode = item.ParticipantCode;
                                    }
                                }
                                //Client name
                                ErrorMsg = "Client: " + clientMasterObject.FirstName + "-" + clientMasterObject.LastName;
                            }
                        }
                    }
                    // For OWN, the code is cleared and the OWN text goes into whichever ID field
                    // BOW mode selects, then that field's input is locked.
                    if (clienttypeselected == Enumerations.Order.ClientTypes.OWN.ToString())
                    {
                        txtParticipantCode = string.Empty;
                        if (IsBOW)
                        {
                            BOWShortClientSelectedText = Enumerations.Order.ClientTypes.OWN.ToString();
                            BOWclientinputEnabled = false;
                        }
                        else
                        {
                            ShortClientSelectedText = Enumerations.Order.ClientTypes.OWN.ToString();
                            clientinputEnabled = false;
                        }
                    }
                    else if (!IsBOW)
                    {
                        clientinputEnabled = true;
                        LostFocusClientID();
                        clientIdLostFocusEnabled = false;

                        // When mCircuitBreaker is set, only clients with CircuitStatus count;
                        // otherwise every client counts. The same filter is rebuilt and re-run for
                        // each read below.
                        var clientCount = MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus : true).Count();
                        if (clientCount > 0)
                        {
                            // The clientCount > 0 guard makes FirstOrDefault non-null here. It
                            // takes the first filtered client in enumeration order, not the one
                            // matching ShortClientSelectedText. The lookup for the selected client
                            // comes in the second pass below.
                            ClientName = MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus : true).FirstOrDefault().CompleteClientId;
                            // The segment decides which column is read: Derivative reads
                            // CPCodeDerivative, Currency reads CPCodeCurrency, EGR reads
                            // CPCodeEgr, and Equity or Debt reads CPCodeEquity. Any other segment
                            // leaves txtParticipantCode as it was.
                            if (ScripSelectedSegment == Enumerations.Order.ScripSegment.Derivative.ToString())
                            {
                                txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus : true).FirstOrDefault().CPCodeDerivative;
                            }
                            else if (ScripSelectedSegment == Enumerations.Order.ScripSegment.Currency.ToString())
                            {
                                txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus : true).FirstOrDefault().CPCodeCurrency;
                            }
                            else if (ScripSelectedSegment == Enumerations.Order.ScripSegment.EGR.ToString())
                            {
                                txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus : true).FirstOrDefault().CPCodeEgr;
                                // The fallback applies only to null, so an empty CPCodeEgr stays
                                // empty. A null code with ClientType INST or SPLCLI, compared
                                // upper-cased, becomes the literal INST; for example, ClientType
                                // "splcli" with no EGR code yields "INST". Any other type yields
                                // an empty code.
                                if (txtParticipantCode == null)
                                {
                                    if (MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus : true).FirstOrDefault().ClientType.ToUpper() == Enumerations.Order.ClientTypes.INST.ToString() ||
                                                                              MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus : true).FirstOrDefault().ClientType.ToUpper() == Enumerations.Order.ClientTypes.SPLCLI.ToString())
                                        txtParticipantCode = Enumerations.Order.ClientTypes.INST.ToString();
                                    else
                                        txtParticipantCode = string.Empty;
                                }
                            }
                            else if (ScripSelectedSegment == Enumerations.Order.ScripSegment.Equity.ToString() || ScripSelectedSegment == Enumerations.Order.ScripSegment.Debt.ToString())
                            {
                                // Equity and Debt share CPCodeEquity and use the same null-only
                                // fallback as EGR.
                                txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus : true).FirstOrDefault().CPCodeEquity;
                                if (txtParticipantCode == null)
                                {
                                    if (MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus : true).FirstOrDefault().ClientType.ToUpper() == Enumerations.Order.ClientTypes.INST.ToString() ||
                                                                              MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus : true).FirstOrDefault().ClientType.ToUpper() == Enumerations.Order.ClientTypes.SPLCLI.ToString())
                                        txtParticipantCode = Enumerations.Order.ClientTypes.INST.ToString();
                                    else
                                        txtParticipantCode = string.Empty;
                                }
                            }
                        }
                        // The second pass refines the code and builds the detail message for the
                        // selected client. It needs a non-empty ShortClientSelectedText.
                        if (clientCount > 0)
                        {
                            if (!string.IsNullOrEmpty(ShortClientSelectedText))
                            {
                                // This applies the same circuit filter as clientCount, tested
                                // against the dictionary entries.
                                if (MasterSharedMemory.objClientMasterDict.Any(x => mCircuitBreaker ? x.Value.CircuitStatus : true))
                                {
                                    // The lookups below share one predicate. With
                                    // IsSelectedClientFromPopUp set, a client must have
                                    // CompleteClientId equal to ShortClientSelectedText; without
                                    // it, any client passes. mCircuitBreaker additionally requires
                                    // CircuitStatus. For INST and SPLCLI, the code changes only in
                                    // Derivative and Currency, and ?. makes it null when no client
                                    // matches.
                                    if (clienttypeselected == Enumerations.Order.ClientTypes.INST.ToString())
                                    {
                                        if (ScripSelectedSegment == Enumerations.Order.ScripSegment.Derivative.ToString())
                                            txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus && (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true) : (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true)).FirstOrDefault()?.CPCodeDerivative;
                                        if (ScripSelectedSegment == Enumerations.Order.ScripSegment.Currency.ToString())
                                            txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus && (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true) : (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true)).FirstOrDefault()?.CPCodeCurrency;

                                    }
                                    else if (clienttypeselected == Enumerations.Order.ClientTypes.SPLCLI.ToString())
                                    {
                                        if (ScripSelectedSegment == Enumerations.Order.ScripSegment.Derivative.ToString())
                                            txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus && (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true) : (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true)).FirstOrDefault()?.CPCodeDerivative;
                                        if (ScripSelectedSegment == Enumerations.Order.ScripSegment.Currency.ToString())
                                            txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus && (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true) : (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true)).FirstOrDefault()?.CPCodeCurrency;
                                    }
                                    else if (clienttypeselected == Enumerations.Order.ClientTypes.CLIENT.ToString())
                                    {
                                        // The CLIENT type refines the code only in Equity, Debt
                                        // and EGR. Any other segment clears both the code and the
                                        // message; for example, CLIENT in Currency ends with an
                                        // empty code and an empty ErrorMsg.
                                        if (ScripSelectedSegment == Enumerations.Order.ScripSegment.Equity.ToString() || ScripSelectedSegment == Enumerations.Order.ScripSegment.Debt.ToString())
                                        {
                                            txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus && (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true) : (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true)).FirstOrDefault()?.CPCodeEquity;
                                            // The fallback reads ClientType from the selected
                                            // client, using the same predicate as the lookup above.
                                            if (txtParticipantCode == null)
                                            {
                                                if (MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus && (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true) : (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true)).FirstOrDefault()?.ClientType?.ToUpper() == Enumerations.Order.ClientTypes.INST.ToString() ||
                                                                                          MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus && (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true) : (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true)).FirstOrDefault()?.ClientType?.ToUpper() == Enumerations.Order.ClientTypes.SPLCLI.ToString())
                                                    txtParticipantCode = Enumerations.Order.ClientTypes.INST.ToString();
                                                else
                                                    txtParticipantCode = string.Empty;
                                            }
                                        }
                                        else if (ScripSelectedSegment == Enumerations.Order.ScripSegment.EGR.ToString())
                                        {
                                            // This uses the same null-only fallback as the Equity
                                            // branch. If no client matches, the ?. chain compares
                                            // null with INST and SPLCLI, so the code becomes
                                            // empty.
                                            txtParticipantCode = MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus && (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true) : (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true)).FirstOrDefault()?.CPCodeEgr;
                                            if (txtParticipantCode == null)
                                            {
                                                if (MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus && (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true) : (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true)).FirstOrDefault()?.ClientType?.ToUpper() == Enumerations.Order.ClientTypes.INST.ToString() ||
                                                                                          MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus && (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true) : (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true)).FirstOrDefault()?.ClientType?.ToUpper() == Enumerations.Order.ClientTypes.SPLCLI.ToString())
                                                    txtParticipantCode = Enumerations.Order.ClientTypes.INST.ToString();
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
                                        // Any type other than INST, SPLCLI or CLIENT clears the
                                        // code and the message here.
                                        txtParticipantCode = string.Empty;
                                        ErrorMsg = string.Empty;
                                    }

                                    // The detail message comes from the first client that passes
                                    // the shared predicate. CLIENT_DETALS receives the complete
                                    // ID, first name, last name, mobile number and email as format
                                    // arguments 0 to 4.
                                    if (MasterSharedMemory.objClientMasterDict.Values.Any(x => mCircuitBreaker ? x.CircuitStatus && (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true) : (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true)))
                                    {
                                        var clientMasterObject = MasterSharedMemory.objClientMasterDict.Values.Where(x => mCircuitBreaker ? x.CircuitStatus && (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true) : (IsSelectedClientFromPopUp ? x.CompleteClientId == ShortClientSelectedText : true)).FirstOrDefault();
                                        string text = String.Format(CFEConstants.CLIENT_DETALS, clientMasterObject.CompleteClientId, clientMasterObject.FirstName, clientMasterObject.LastName, clientMasterObject.MobileNumber, clientMasterObject.EmailID);
                                        ErrorMsg = text;
                                    }

                                    if (!string.IsNullOrEmpty(ShortClientSelectedText))
                                    {
                                        // This time the match is on the dictionary key, not on
                                        // CompleteClientId. When nothing matches, FirstOrDefault
                                        // returns a default pair whose Key is null, and the next
                                        // check tests for that.
                                        var clientMasterObject = MasterSharedMemory.objClientMasterDict.Where(kvp => kvp.Key == ShortClientSelectedText && (mCircuitBreaker ? kvp.Value.CircuitStatus : true));
                                        string clientMasterObjectType = string.Empty;
                                        if (clientMasterObject.FirstOrDefault().Key != null)
                                        {
                                            if (MasterSharedMemory.objClientMasterDict.ContainsKey(clientMasterObject.FirstOrDefault().Key))
                                                clientMasterObjectType = MasterSharedMemory.objClientMasterDict[clientMasterObject.FirstOrDefault().Key].ClientType;
                                            // The master's ClientType is compared with the
                                            // selected type exactly, with no case folding. On a
                                            // mismatch, the name, code and message are cleared.
                                            // The exception is a master type of INST or SPLCLI in
                                            // Equity, EGR or Debt, where the values stay: selected
                                            // CLIENT against an INST key in Equity keeps them,
                                            // while the same pair in Derivative clears them.
                                            if (clientMasterObjectType != clienttypeselected)
                                            {
                                                if ((clientMasterObjectType == Enumerations.Order.ClientTypes.INST.ToString() || clientMasterObjectType == Enumerations.Order.ClientTypes.SPLCLI.ToString()) && (ScripSelectedSegment == Enumerations.Order.ScripSegment.Equity.ToString() || ScripSelectedSegment == Enumerations.Segment.EGR.ToString() || ScripSelectedSegment == Enumerations.Order.ScripSegment.Debt.ToString()))
                                                {
                                                }
                                                else
                                                {
                                                    ClientName = string.Empty;
                                                    txtParticipantCode = string.Empty;
                                                    ErrorMsg = string.Empty;
                                                }
                                            }
                                        }
                                    }

                                    // As a result, the client detail message survives only when a
                                    // participant code was found.
                                    if (string.IsNullOrEmpty(txtParticipantCode))
                                    {
                                        ErrorMsg = string.Empty;
                                    }
                                }
                            }
                        }
                    }
                    // These two calls run only inside the refresh block, after every field has its
                    // final value for this pass.
                    OnClientTypeEvents();
                    RequestedSelectedClientChecks();
                }

                // This block and the one below run even when clientTypeRefreshEnabled was false. OWN text and an empty
                // code are therefore enforced on every type change.
                if (clienttypeselected == Enumerations.Order.ClientTypes.OWN.ToString())
                {
                    // Only the ID text is forced here. The input-enabled flags are left alone, so
                    // after a skipped refresh they keep their earlier state.
                    if (IsBOW)
                    {
                        BOWShortClientSelectedText = Enumerations.Order.ClientTypes.OWN.ToString();
                    }
                    else
                    {
                        ShortClientSelectedText = Enumerations.Order.ClientTypes.OWN.ToString();
                    }
                    txtParticipantCode = string.Empty;
                }
                // For CLIENT in Derivative or Currency, the final code is empty whatever the
                // masters hold, even when the refresh block was skipped.
                if (clienttypeselected == Enumerations.Order.ClientTypes.CLIENT.ToString())
                {
                    if (ScripSelectedSegment == Enumerations.Order.ScripSegment.Derivative.ToString() || ScripSelectedSegment == Enumerations.Order.ScripSegment.Currency.ToString())
                    {
                        txtParticipantCode = string.Empty;
                    }
                }

                // Only the refresh flag is restored here. After a refresh that ran,
                // clientIdLostFocusEnabled stays false, so the next Tab handled by
                // OnClientIDLostFocus skips its body and only re-arms that flag.
                clientTypeRefreshEnabled = true;
            }
        }

        #endregion

        /// <summary>
        /// A null type does nothing. Otherwise the method first sets IsClientIDCpCdEnabled, then
        /// clears the REQUEST placeholders in the ID fields.
        /// </summary>
        void HandleClientIDCpCdIsReadOnly()
        {
            if (clienttypeselected != null)
            {
                // In Derivative, Currency and EGR, the types OWN (compared upper-cased), INST and
                // SPLCLI lock the field and any other type unlocks it; for example, Currency with
                // CLIENT gives true.
                if (new[] { Enumerations.Order.ScripSegment.Derivative.ToString(), Enumerations.Order.ScripSegment.Currency.ToString(), Enumerations.Order.ScripSegment.EGR.ToString() }.Any(x => x == ScripSelectedSegment))
                {
                    if ((clienttypeselected.ToUpper() == Enumerations.Order.ClientTypes.OWN.ToString()) ||
                        (clienttypeselected == Enumerations.Order.ClientTypes.INST.ToString()) ||
                        (clienttypeselected == Enumerations.Order.ClientTypes.SPLCLI.ToString())
                        )
                    {
                        IsClientIDCpCdEnabled = false;
                    }
                    else { IsClientIDCpCdEnabled = true; }
                }
                else if (new[] { Enumerations.Order.ScripSegment.Equity.ToString(), Enumerations.Order.ScripSegment.Debt.ToString(), Enumerations.Order.ScripSegment.NEquity.ToString() }.Any(x => x == ScripSelectedSegment))
                {
                    // In Equity, Debt and NEquity, only INST and SPLCLI lock the field, so OWN
                    // stays editable. A segment in neither list leaves IsClientIDCpCdEnabled
                    // unchanged.
                    if ((clienttypeselected == Enumerations.Order.ClientTypes.SPLCLI.ToString()) || (clienttypeselected == Enumerations.Order.ClientTypes.INST.ToString()))
                    {
                        IsClientIDCpCdEnabled = false;
                    }
                    else { IsClientIDCpCdEnabled = true; }
                }

                var IsBOW = false;
                //BOW ISIN
                if (chkBOWOrder && ScripSelectedSegment == Enumerations.Order.ScripSegment.Equity.ToString() || ScripSelectedSegment == Enumerations.Order.ScripSegment.NEquity.ToString())
                    IsBOW = true;

                // Any type other than REQUEST re-enables the matching ID input, OWN included.
                // OnClientTypeChanged disables it for OWN, so whichever of the two methods runs
                // last decides the final state.
                if (clienttypeselected != Enumerations.ButtonCaptions.REQUEST)
                {
                    if (IsBOW)
                    {
                        BOWclientinputEnabled = true;
                        // A REQUEST placeholder in the BOW field becomes empty text.
                        if (BOWShortClientSelectedText == Enumerations.ButtonCaptions.REQUEST)
                        {
                            BOWShortClientSelectedText = string.Empty;
                        }
                    }
                    else clientinputEnabled = true;
                    // This check sits outside the BOW if/else, so it runs in BOW mode as well. A
                    // REQUEST placeholder in the ordinary field becomes the CLIENT caption.
                    if (ShortClientSelectedText == Enumerations.ButtonCaptions.REQUEST)
                    {
                        ShortClientSelectedText = Enumerations.ButtonCaptions.CLIENT;
                    }
                }
            }
        }

        #region FocusChangedOnlostFocus 

        /// <summary>
        /// The argument is cast to KeyEventArgs, and only the Tab key goes further. A null argument
        /// yields a null Key, which is not Tab, so the method returns with both flags untouched.
        /// </summary>
        void OnClientIDLostFocus(object e)
        {
            if (((KeyEventArgs)e)?.Key == Key.Tab)
            {
                try
                {
                    // Skipped while clientIdLostFocusEnabled is false, which OnClientTypeChanged sets during its
                    // refresh.
                    if (clientIdLostFocusEnabled)
                    {
                        // clientTypeRefreshEnabled stays false until OnClientTypeChanged next runs
                        // to its end. That next call therefore skips its refresh block but still
                        // applies the final OWN/CLIENT enforcement.
                        clientTypeRefreshEnabled = false;

                        var IsBOW = false;
                        //BOW ISIN
                        if (chkBOWOrder && ScripSelectedSegment == Enumerations.Order.ScripSegment.Equity.ToString() || ScripSelectedSegment == Enumerations.Order.ScripSegment.NEquity.ToString())
                        {
                            IsBOW = true;
                        }

                        // When the type is REQUEST, nothing is derived from the ID, and only
                        // clientIdLostFocusEnabled is re-armed.
                        if (clienttypeselected != Enumerations.ButtonCaptions.REQUEST)
                        {

                            if (IsBOW)
                            {
                                // In BOW mode, any text other than OWN ends with type CLIENT,
                                // whether or not it is listed. The list is checked first, so OWN
                                // in BOWClientIDinputlst also gives CLIENT, while an unlisted OWN
                                // gives OWN.
                                if (BOWClientIDinputlst != null && BOWClientIDinputlst.Contains(BOWShortClientSelectedText))
                                {
                                    ClientName = string.Empty;
                                    clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                                }
                                else if (BOWShortClientSelectedText == Enumerations.Order.ClientTypes.OWN.ToString())
                                {
                                    clienttypeselected = Enumerations.Order.ClientTypes.OWN.ToString();
                                    ClientName = string.Empty;
                                }
                                else
                                {
                                    clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                                    ClientName = string.Empty;
                                }
                            }
                            else
                            {
                                // In ordinary mode, only IDs present in ClientIDinputlst are
                                // looked up in the master.
                                if (ClientIDinputlst != null && ClientIDinputlst.Contains(ShortClientSelectedText))
                                {
                                    // With an empty type, the client is matched by ID. With
                                    // IsSelectEnabled set, any client of the current type matches
                                    // and the typed ID is ignored. Otherwise the match is by ID.
                                    // mCircuitBreaker adds the CircuitStatus requirement; for
                                    // example, type INST with IsSelectEnabled selects the first
                                    // INST client.
                                    var clientCount = MasterSharedMemory.objClientMasterDict.Values.Where(x => (string.IsNullOrEmpty(clienttypeselected) ? x.CompleteClientId == ShortClientSelectedText : IsSelectEnabled ? x.ClientType == clienttypeselected : x.CompleteClientId == ShortClientSelectedText) && (mCircuitBreaker ? x.CircuitStatus : true)).Count();
                                    if (clientCount > 0)
                                    {
                                        ClientName = MasterSharedMemory.objClientMasterDict.Values.Where(x => (string.IsNullOrEmpty(clienttypeselected) ? x.CompleteClientId == ShortClientSelectedText : IsSelectEnabled ? x.ClientType == clienttypeselected : x.CompleteClientId == ShortClientSelectedText) && (mCircuitBreaker ? x.CircuitStatus : true)).FirstOrDefault().CompleteClientId;
                                        // The predicate is evaluated before the assignment, so it
                                        // still uses the old type. The type then becomes the
                                        // matched client's ClientType, after ClientName took its
                                        // CompleteClientId.
                                        clienttypeselected = MasterSharedMemory.objClientMasterDict.Values.Where(x => (string.IsNullOrEmpty(clienttypeselected) ? x.CompleteClientId == ShortClientSelectedText : IsSelectEnabled ? x.ClientType == clienttypeselected : x.CompleteClientId == ShortClientSelectedText) && (mCircuitBreaker ? x.CircuitStatus : true)).FirstOrDefault().ClientType;
                                    }
                                    else if (ShortClientSelectedText == Enumerations.Order.ClientTypes.OWN.ToString())
                                    {
                                        clienttypeselected = Enumerations.Order.ClientTypes.OWN.ToString();
                                        ClientName = string.Empty;
                                    }
                                    else
                                    {
                                        // A listed ID with no matching master entry that is not
                                        // OWN keeps its type and gets an empty name.
                                        ClientName = string.Empty;
                                    }
                                }
                                else
                                {
                                    // For an unlisted ID, only the text OWN changes the type, and
                                    // the name is always cleared.
                                    if (ShortClientSelectedText == Enumerations.Order.ClientTypes.OWN.ToString())
                                    {
                                        clienttypeselected = Enumerations.Order.ClientTypes.OWN.ToString();
                                    }
                                    ClientName = string.Empty;
                                }
                            }
                        }
                    }
                    // Set back to true even when the body was skipped. An exception jumps past
                    // this line, so clientIdLostFocusEnabled keeps its previous value.
                    clientIdLostFocusEnabled = true;
                }
                catch (Exception ex)
                {
                    // Exceptions are logged with -1 and the CLIENT caption, and are not rethrown.
                    // If one is thrown after clientTypeRefreshEnabled was cleared, that flag stays
                    // false until OnClientTypeChanged next runs to its end.
                    ExceptionUtility.LogError(ex, -1, Enumerations.ButtonCaptions.CLIENT);
                }
            }
        }
        #endregion
    }
}
