/*
 * Handles the submit action of the stop-loss market order entry: it reads and trims the form
 * fields, works out the segment, client type, client name, scrip code and participant code, and
 * then runs a fixed chain of Validations calls that report failure through Validate_Message and
 * IsAuth passed by ref. The first non-empty message is copied to ErrorMsg and ends the chain. Some
 * later checks instead ask the user through a Yes/No message box whether to continue. A BOW path
 * is taken when the Equity segment has the BOW checkbox ticked or the segment arrives as NEquity;
 * it swaps in BOW-specific login, client, retention and settlement checks and a BOW submit call.
 * Once every check passes, CommonFunctions.ModelCreation fills the OrderModel, stop-loss fields
 * are set on it, and an OrderRequestProcessor around AddOrder sends it, with the reply text shown
 * in ErrorMsg.
 */
using System;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.Common;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Order;

namespace CommonFrontEnd.ViewModel.Order
{
    internal partial class OrderEntryVM : BaseViewModel
    {
        /// <summary>
        /// Reads the form state, validates it step by step and submits a stop-loss market order.
        /// Every failure path either returns early or falls out of the nested else blocks, so the
        /// order is sent only from the innermost step, after all checks have passed or been
        /// confirmed by the user.
        /// </summary>
        private void SLMarketSubmitButton_Click()
        {
            // The model is created up front so that IsBOWOrder can be set while the segment is
            // being resolved; ModelCreation fills the rest of it through ref near the end.
            OrderModel objOrdModel = new OrderModel();
            // Clearing ErrorMsg first means that text from an earlier submit does not linger when
            // this attempt returns without setting a message of its own.
            ErrorMsg = string.Empty;
            int displayQty = 0;
            Int64 ScripCode = 0;
            string ScriptID = "";
            string Price = string.Empty;
            // Text fields are trimmed at both ends through the null-conditional operator, so a
            // null field stays null here instead of throwing, and the validators receive it as
            // null.
            string ScripSegment = ScripSelectedSegment?.TrimStart().TrimEnd();
            string Qty = qty?.TrimStart().TrimEnd();
            string RevealedQty = revQty?.TrimStart().TrimEnd();
            bool isMF = false;
            bool isMkt = false;
            string BuySellIndicator = BuySellInd;
            // Price and trigger price are trimmed the same way; the trigger price is the value the
            // stop-loss validation and the model use.
            Price = rate?.TrimStart().TrimEnd();
            string trgPrice = this.trgPrice?.TrimStart().TrimEnd();


            // Only the Equity segment goes through BOWOrderValidateScrip, and a false result
            // returns with no message set here. When the BOW checkbox is also ticked, the segment
            // is switched to NEquity and the order is marked as BOW.
            if (ScripSegment == Common.Enumerations.Order.ScripSegment.Equity.ToString())
            {
                bool boolvalid = BOWOrderValidateScrip();
                if (!boolvalid) 
                    return;
                if (chkBOWOrder)
                {
                    ScripSegment = Common.Enumerations.Order.ScripSegment.NEquity.ToString();
                    objOrdModel.IsBOWOrder = true;
                }
            }
            // The client type is derived from the segment as it stands at this point, so for a BOW
            // Equity order this first lookup uses NEquity with the normal short client text.
            string ClientType = clientypereturn(ScripSegment, ShortClientSelectedText);
            // For a BOW order the type is looked up again from the BOW client text, still under
            // NEquity, and the segment is then put back to Equity. For example, Equity with the
            // BOW box ticked gives ClientType from (NEquity, BOWShortClientSelectedText) and
            // ScripSegment Equity for the rest of the method.
            if (objOrdModel.IsBOWOrder)
            {
                ClientType = clientypereturn(ScripSegment, BOWShortClientSelectedText);
                ScripSegment = Common.Enumerations.Order.ScripSegment.Equity.ToString();
            }
            // The market protection text is copied before validation, and this copy is what goes
            // into ModelCreation. MktPT itself is reset from UtilityOrderDetails after a
            // submission.
            string MktProtection = MktPT;

            string IsAuth = string.Empty;
            string strinstrmtype = string.Empty;
            

            // A segment that arrives as NEquity from the selection, rather than through the
            // checkbox, also marks the order as BOW. It keeps the NEquity value, which later seeds
            // the retention check.
            if (ScripSegment == Common.Enumerations.Order.ScripSegment.NEquity.ToString())
            {
                objOrdModel.IsBOWOrder = true;                
            }
            string strClientName = "";
            // BOW orders take the BOW client text unchanged as the client name; other orders pick
            // a name by client type below.
            if (objOrdModel.IsBOWOrder)
                strClientName = BOWShortClientSelectedText;
            else
            {
                // For CLIENT, INST and SPLCLI the typed ClientName is used when it is non-empty,
                // and otherwise the short client text upper-cased. OWN uses the literal OWN. Any
                // other type leaves the name empty, and ValidateClientID1 then judges the empty
                // name.
                if (ClientType == Common.Enumerations.Order.ClientTypes.CLIENT.ToString() ||
                    ClientType == Common.Enumerations.Order.ClientTypes.INST.ToString() ||
                    ClientType == Common.Enumerations.Order.ClientTypes.SPLCLI.ToString())
                {
                    strClientName = string.IsNullOrEmpty(ClientName) ? ShortClientSelectedText?.TrimStart().TrimEnd().ToUpper() : ClientName;
                }
                else if (ClientType == Common.Enumerations.Order.ClientTypes.OWN.ToString())
                {
                    strClientName = Common.Enumerations.Order.ClientTypes.OWN.ToString();
                }
            }

            // Retention is trimmed here and is used by both retention checks and by ModelCreation.
            string Retention = RetTypeSelected?.TrimStart().TrimEnd();

            string strParticipant = "";
            // Equity, Debt, EGR and NEquity take the code and symbol from the scrip selection.
            // Derivative, Currency and Commodity take them from the separate code and ID
            // properties. Any other segment leaves ScripCode at 0 and ScriptID empty, and the
            // scrip code check then sees those values.
            if (ScripSegment == Common.Enumerations.Order.ScripSegment.Equity.ToString() ||
                ScripSegment == Common.Enumerations.Order.ScripSegment.Debt.ToString() ||
                ScripSegment == Common.Enumerations.Order.ScripSegment.EGR.ToString() ||
                ScripSegment == Common.Enumerations.Order.ScripSegment.NEquity.ToString())
            {
                ScripCode = ScripSelectedCode;
                ScriptID = ScripSymSelected?.TrimStart().TrimEnd();
               
            }

            else if (ScripSegment == Common.Enumerations.Order.ScripSegment.Derivative.ToString() ||
                ScripSegment == Common.Enumerations.Order.ScripSegment.Currency.ToString() ||
                ScripSegment == Common.Enumerations.Order.ScripSegment.Commodity.ToString())
            {
                ScripCode = ScripCodeSelected;
                ScriptID = ScripIDSelected;
               
            }
            // The participant code is taken from the form only in two cases. For Currency,
            // Derivative, Commodity or EGR it is taken only for INST and SPLCLI clients. For
            // Equity, Debt or NEquity it is taken for every client type except OWN. For example,
            // Equity with CLIENT picks up txtParticipantCode, while Derivative with CLIENT leaves
            // it empty.
            string PartCode = string.Empty;
            if (((ScripSegment == "Currency") || (ScripSegment == "Derivative") 
                || (ScripSegment == "Commodity") || ScripSegment == Common.Enumerations.Order.ScripSegment.EGR.ToString()) 
                && ((ClientType == Common.Enumerations.Order.ClientTypes.INST.ToString()) 
                || (ClientType == Common.Enumerations.Order.ClientTypes.SPLCLI.ToString())))
            {
                PartCode = txtParticipantCode;
            }
            else if (((ScripSegment == "Equity") || (ScripSegment == "Debt") || (ScripSegment == Common.Enumerations.Order.ScripSegment.NEquity.ToString()))
                && ((ClientType != Common.Enumerations.Order.ClientTypes.OWN.ToString())))
            {
                PartCode = txtParticipantCode;
            }

            // These are fixed values for this screen: order type "P", both market flags set, and
            // exchange query "A". They are passed to the validators, to ModelCreation and to the
            // ASM/GSM branch.
            string OrderType = "P";
            isMF = true;
            isMkt = true;
            string qryXChange = "A";

            // A ticked split-order box stops the submit with a message before any validation runs.
            if (chkSplitOrder)
            {
                ErrorMsg = "Only Limit & Market orders supported for INST Trading";
                return;
            }
            else
            {
                // For BOW orders the BOW login is checked first. A true result from
                // CheckBOWLoggedinStatus is what produces the not-logged-in message, and it
                // returns at once.
                if (objOrdModel.IsBOWOrder)
                {
                    Validate_Message = string.Empty;
                    if (Validations.CheckBOWLoggedinStatus())
                    {
                        Validate_Message = "You are not logged in to BOW";
                    }
                    if (Validate_Message != string.Empty)
                    {
                        ErrorMsg = Validate_Message;
                        return;
                    }
                }
                // From here on, each validator gets Validate_Message cleared and writes a message
                // by ref on failure, so an empty message means pass. IsAuth is shared by ref
                // across all the calls, so each call sees whatever the earlier ones left in it.
                // The first failure goes to ErrorMsg, and because of the else nesting no later
                // check runs.
                Validate_Message = string.Empty;
                // ScripCode is passed as text; a code of 0 from an unmatched segment reaches this
                // check as "0".
                Validations.ValidateScripCode1(Convert.ToString(ScripCode), ref Validate_Message, ref IsAuth);
                if (Validate_Message != string.Empty)
                {
                    ErrorMsg = Validate_Message;
                }
                else
                {
                    Validate_Message = string.Empty;
                    // The segment login check is given IsBOWOrder, so BOW and normal orders are
                    // checked against their respective logins.
                    Validations.ValidateSegLoginForOrders1(Convert.ToString(ScripCode), ref Validate_Message, ref IsAuth, objOrdModel.IsBOWOrder);
                    if (Validate_Message != string.Empty)
                    {
                        ErrorMsg = Validate_Message;
                    }
                    else
                    {
                        Validate_Message = string.Empty;

                        // The symbol is checked on its own first; the check that follows compares
                        // code and symbol to each other.
                        Validations.ValidateScripID1(ScriptID, ref Validate_Message, ref IsAuth);
                        if (Validate_Message != string.Empty)
                        {
                            ErrorMsg = Validate_Message;
                        }
                        else
                        {
                            //check of Complex Instrument Orders
                            Validate_Message = string.Empty;
                            // The complex instrument check receives the same OrderType that later
                            // goes into the model.
                            Validations.ValidateComplexInstrumentsForOrders(Convert.ToString(ScripCode), OrderType, ref Validate_Message, ref IsAuth);
                            if (Validate_Message != string.Empty)
                            {
                                ErrorMsg = Validate_Message;
                            }
                            else
                            {
                                Validate_Message = string.Empty;
                                Validations.ValidateScodeVsScripId1(Convert.ToString(ScripCode), ScriptID, ref Validate_Message, ref IsAuth);
                                if (Validate_Message != string.Empty)
                                {
                                    ErrorMsg = Validate_Message;
                                }
                                else
                                {
                                    Validate_Message = string.Empty;
                                    Validations.ValidateBuySellField1(BuySellIndicator, ref Validate_Message, ref IsAuth);
                                    if (Validate_Message != string.Empty)
                                    {
                                        ErrorMsg = Validate_Message;
                                    }

                                    else
                                    {
                                        Validate_Message = string.Empty;
                                        // Quantity is checked per scrip as text. The later
                                        // Convert.ToInt32 into PendingDisplayQuantity depends on
                                        // this check having accepted it.
                                        Validations.ValidateQuantity1(Convert.ToString(ScripCode), Qty, ref Validate_Message, ref IsAuth);
                                        if (Validate_Message != string.Empty)
                                        {
                                            ErrorMsg = Validate_Message;
                                        }

                                        else
                                        {

                                            Validate_Message = string.Empty;
                                            // The additional quantity check sees revealed
                                            // quantity, total quantity and order type together.
                                            // The reveal check that follows compares revealed
                                            // quantity with total quantity.
                                            Validations.VaildateQtyAdditional(Convert.ToString(ScripCode), RevealedQty, Qty, OrderType, ref Validate_Message, ref IsAuth);
                                            if (Validate_Message != string.Empty)
                                            {
                                                ErrorMsg = Validate_Message;
                                            }
                                            else
                                            {

                                                Validate_Message = string.Empty;
                                                Validations.VaildateRevealQuantity1(Convert.ToString(ScripCode), RevealedQty, Qty, ref Validate_Message, ref IsAuth);
                                                if (Validate_Message != string.Empty)
                                                {
                                                    ErrorMsg = Validate_Message;
                                                }
                                                else
                                                {
                                                    if (!isMkt)
                                                    {
                                                        Validate_Message = string.Empty;
                                                        Validations.ValidatePrice1(Convert.ToString(ScripCode), Price, ref Validate_Message, ref IsAuth, 'R');
                                                        if (Validate_Message != string.Empty)
                                                        {
                                                            ErrorMsg = Validate_Message;
                                                            return;
                                                        }
                                                    }

                                                    Validate_Message = string.Empty;
                                                    // The trigger price is checked per scrip with the
                                                    // order type and the 'R' flag. A failure ends the
                                                    // chain in the same way as the earlier checks.
                                                    Validations.ValidateTriggerPrice1(Convert.ToString(ScripCode), trgPrice, OrderType, ref Validate_Message, ref IsAuth, 'R');
                                                    if (Validate_Message != string.Empty)
                                                    {
                                                        ErrorMsg = Validate_Message;
                                                    }
                                                    else
                                                    {
                                                        // Market protection is validated from the MktPT
                                                        // property, and a failure returns immediately rather
                                                        // than falling through the else chain.
                                                        if (isMkt)
                                                        {
                                                            Validate_Message = string.Empty;
                                                            Validations.ValidateMarketProtectionPercentageUI(Convert.ToString(ScripCode), MktPT, ref Validate_Message, ref IsAuth);
                                                            if (Validate_Message != string.Empty)
                                                            {
                                                                ErrorMsg = Validate_Message;
                                                                return;
                                                            }
                                                        }

                                                        // BOW orders validate the client name with BOW
                                                        // rules, and other orders with ValidateClientID1.
                                                        // Either failure returns at once.
                                                        Validate_Message = string.Empty;
                                                        if (objOrdModel.IsBOWOrder)
                                                        {
                                                            Validations.ValidateBOWClientId(strClientName, ref Validate_Message, ref IsAuth);
                                                            if (Validate_Message != string.Empty)
                                                            {
                                                                ErrorMsg = Validate_Message;
                                                                return;
                                                            }
                                                        }
                                                        else
                                                        {
                                                            Validations.ValidateClientID1(strClientName, ref Validate_Message, ref IsAuth);
                                                            if (Validate_Message != string.Empty)
                                                            {
                                                                ErrorMsg = Validate_Message;
                                                                return;
                                                            }
                                                        }

         
                                                        Validate_Message = string.Empty;
                                                        // Client type is first checked against the client
                                                        // name, then against the business rules for that
                                                        // client.
                                                        Validations.ValidateClientType1(ClientType, strClientName, ref Validate_Message, ref IsAuth);
                                                        if (Validate_Message != string.Empty)
                                                        {
                                                            ErrorMsg = Validate_Message;
                                                        }
                                                        else
                                                        {
                                                            Validate_Message = string.Empty;
                                                            Validations.ValidateClientTypeVsClientIDBusiness(strClientName, ClientType, ref Validate_Message, ref IsAuth);
                                                            if (Validate_Message != string.Empty)
                                                            {
                                                                ErrorMsg = Validate_Message;
                                                            }
                                                            else
                                                            {
                                                                // For the NEquity segment, Validate_Message is
                                                                // seeded with NEquity before the retention check, so
                                                                // the ref argument is an input to ValidateRetention1
                                                                // as well as its output. In other segments it starts
                                                                // empty. A seed that the call leaves in place is
                                                                // read as a failure at the next check.
                                                                Validate_Message = string.Empty;
                                                                if (ScripSegment == Common.Enumerations.Order.ScripSegment.NEquity.ToString())
                                                                    Validate_Message = Common.Enumerations.Order.ScripSegment.NEquity.ToString();

                                                                                                                              
                                                                Validations.ValidateRetention1("P", Retention, ref Validate_Message, ref IsAuth, 'N');
                                                                if (Validate_Message != string.Empty)
                                                                {
                                                                    ErrorMsg = Validate_Message;
                                                                }
                                                                else
                                                                {
                                                                    Validate_Message = string.Empty;
                                                              
                                                                    // BOW orders run the retention check a second time
                                                                    // with the message seeded as IOC, and a failure
                                                                    // returns at once.
                                                                    if (objOrdModel.IsBOWOrder) 
                                                                    {
                                                                       
                                                                        Validate_Message = Common.Enumerations.Order.Retention.IOC.ToString();
                                                                        Validations.ValidateRetention1("P", Retention, ref Validate_Message, ref IsAuth, 'N');
                                                                        if (Validate_Message != string.Empty)
                                                                        {
                                                                            ErrorMsg = Validate_Message;
                                                                            return;
                                                                        }
                                                                    }

                                                                    Validate_Message = string.Empty;
                                                               

                                                                    // ValidateCPCode1 takes ClientType and PartCode by
                                                                    // ref, so ModelCreation below uses them as this call
                                                                    // leaves them. Its bool result matters only for a
                                                                    // message starting with "With rationalisation": true
                                                                    // clears the error and continues, and false clears
                                                                    // it and returns silently. Any other message is
                                                                    // shown and stops the submit.
                                                                    bool rationalisation =
                                                                        Validations.ValidateCPCode1(Convert.ToString(ScripCode), ref ClientType, "P", ref PartCode, ref Validate_Message, ref IsAuth, "NOE");
                                                                    if (Validate_Message != string.Empty)
                                                                    {
                                                                        if (Validate_Message.StartsWith("With rationalisation"))
                                                                        {
                                                                            if (rationalisation)
                                                                            {
                                                                                ErrorMsg = string.Empty;
                                                                            }
                                                                            else
                                                                            {
                                                                                ErrorMsg = string.Empty;
                                                                                return;
                                                                            }
                                                                        }
                                                                        else
                                                                        {
                                                                            ErrorMsg = Validate_Message;
                                                                            return;
                                                                        }
                                                                    }

                                                                    Validate_Message = string.Empty;
                                                                    // The fixed order type is validated last before the
                                                                    // strategy and settlement gates.
                                                                    Validations.ValidateOrderType1(OrderType, ref Validate_Message, ref IsAuth);
                                                                    if (Validate_Message != string.Empty)
                                                                    {
                                                                        ErrorMsg = Validate_Message;
                                                                    }
                                                                    else
                                                                    {
                                                                        //STATERGY CHECK
                                                                        if (MasterSharedMemory.objScripMasterDictAll[ScripCode].statergyID != -1)
                                                                        {                                                                           
                                                                            Validate_Message = string.Empty;
                                                                            Validations.ValidateOrderTypeforStatergy(OrderType, ref Validate_Message, ref IsAuth);
                                                                            if (Validate_Message != string.Empty)
                                                                            {
                                                                                ErrorMsg = Validate_Message;
                                                                                return;
                                                                            }
                                                                        }
                                                                        // BOW orders also need
                                                                        // CheckForTradetoTradesettlement to pass; a false
                                                                        // result returns with no message set here.
                                                                        if (objOrdModel.IsBOWOrder)
                                                                        {
                                                                            bool blnvalid = false;
                                                                            blnvalid = CheckForTradetoTradesettlement(ScripCode);
                                                                            if (!blnvalid) 
                                                                                return;
                                                                        }

                                                                        OrderRequestProcessor objAOR = null;
                                                                        // ModelCreation fills objOrdModel by ref from all
                                                                        // the gathered values. Fields assigned after this
                                                                        // call overwrite anything it put in them.
                                                                        CommonFunctions.ModelCreation(Convert.ToString(ScripCode), ScriptID, ScripSegment, BuySellIndicator, Qty, RevealedQty, Price, trgPrice, ClientType, strClientName, OrderType, Retention, PartCode, isMkt, isMF, MktProtection, qryXChange, ref objOrdModel);

                                                                        // The pending display quantity is the full quantity.
                                                                        // Convert.ToInt32 throws on non-numeric text, so
                                                                        // this relies on the quantity check above having
                                                                        // accepted Qty.
                                                                        objOrdModel.PendingDisplayQuantity = Convert.ToInt32(Qty);
                                                                        // Only non-BOW client IDs are expanded through
                                                                        // SetCompleteClientID; a BOW ID is kept as
                                                                        // ModelCreation built it.
                                                                        if (!objOrdModel.IsBOWOrder)
                                                                            objOrdModel.ClientId = CommonFunctions.SetCompleteClientID(objOrdModel.ClientId);
                                                                        // The stop-loss markers are set after model
                                                                        // creation: IsStopLossOrder, screen id 6 and
                                                                        // NewOrderType "M".
                                                                        objOrdModel.IsStopLossOrder = true;
                                                                        objOrdModel.ScreenId = 6;
                                                                        objOrdModel.NewOrderType = "M";
                                                                        Validate_Message = string.Empty;
                                                                        // ErrorMsg is cleared so that this business-rule
                                                                        // check starts with no stale text. A message with
                                                                        // IsAuth "WARNING" leads to a Yes/No prompt, where
                                                                        // No stops the submit. A message with any other
                                                                        // IsAuth value does not stop the order here.
                                                                        ErrorMsg = string.Empty;
                                                                        Validations.ValidateClientTypeBussinessValidation(Convert.ToString(ScripCode), ClientType, strClientName, ref Validate_Message, ref IsAuth);
                                                                        if (Validate_Message != string.Empty)
                                                                        {
                                                                            if (IsAuth == "WARNING")
                                                                            {
                                                                                Validate_Message += " \nDo you wish to continue?";
                                                                                System.Windows.MessageBoxResult messageBoxResult = System.Windows.MessageBox.Show(Validate_Message, "Warning Message", System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Warning);

                                                                                if (System.Windows.MessageBoxResult.No == messageBoxResult)
                                                                                {
                                                                                    return;
                                                                                }
                                                                            }
                                                                        }

                                                                        // Entitlement, ASM/GSM and order-setting limit
                                                                        // checks apply only to non-BOW orders; BOW orders go
                                                                        // straight to the net position check.
                                                                        if (!objOrdModel.IsBOWOrder)
                                                                        {
                                                                            Validate_Message = string.Empty;

                                                                            // The trader entitlement check is tagged
                                                                            // "StoplossOE" for this screen. On false it shows
                                                                            // its message in ErrorMsg and returns.
                                                                            bool boolValidation = Validations.TraderEntitlementValidations(objOrdModel, ref Validate_Message, "StoplossOE");
                                                                            if (!boolValidation)
                                                                            {
                                                                                ErrorMsg = Validate_Message;
                                                                                return;
                                                                            }

                                                                            // The ASM/GSM check runs only for exchange query "A"
                                                                            // and an Equity model. A false result returns
                                                                            // without setting ErrorMsg here.
                                                                            if (qryXChange == "A")
                                                                            {
                                                                                if ((objOrdModel != null) && (objOrdModel.Segment == "Equity"))
                                                                                {
                                                                                    bool boolIsAuth = false;
                                                                                    boolIsAuth = Validations.ValidateASMGSM1(objOrdModel.ScripCode, objOrdModel.Segment, "NOE", ref IsAuth);
                                                                                    if (!boolIsAuth)
                                                                                    {
                                                                                        return;
                                                                                    }
                                                                                }
                                                                            }

                                                                            // A false quantity-and-value result with IsAuth
                                                                            // "ORDER WARNING" asks whether to continue. Any
                                                                            // other false result shows an error box and returns.
                                                                            // A true result carries on with no prompt.
                                                                            bool boolAllowedOrder = Validations.OrderSettingValidationForQtyAndValue(objOrdModel, ref Validate_Message, ref IsAuth);
                                                                            if (!boolAllowedOrder)
                                                                            {
                                                                                if (IsAuth == "ORDER WARNING")
                                                                                {
                                                                                    Validate_Message += "\nDo you wish to continue?";
                                                                                    System.Windows.MessageBoxResult messageBoxResult = System.Windows.MessageBox.Show(Validate_Message, "WARNING", System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question);

                                                                                    if (System.Windows.MessageBoxResult.No == messageBoxResult)
                                                                                        return;
                                                                                }
                                                                                else
                                                                                {
                                                                                    System.Windows.MessageBox.Show(Validate_Message, "ERROR", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Error);
                                                                                    return;
                                                                                }
                                                                            }

                                                                            // Clearing the message keeps a confirmed warning,
                                                                            // with its appended question, from being carried
                                                                            // into the next check and its prompt.
                                                                            Validate_Message = string.Empty;

                                                                            // The client limit check follows the same pattern:
                                                                            // on "ORDER WARNING" the user chooses, and on any
                                                                            // other failure an error box is shown and the submit
                                                                            // ends.
                                                                            bool boolAllowedOrderForShirt = Validations.OrderSettingValidationForShirtClientLimit(objOrdModel	, ref Validate_Message, ref IsAuth);
                                                                            if (!boolAllowedOrderForShirt)
                                                                            {
                                                                                if (IsAuth == "ORDER WARNING")
                                                                                {
                                                                                    Validate_Message += "\nDo you wish to continue?";
                                                                                    System.Windows.MessageBoxResult messageBoxResult = System.Windows.MessageBox.Show(Validate_Message, "WARNING", System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question);

                                                                                    if (System.Windows.MessageBoxResult.No == messageBoxResult)
                                                                                        return;
                                                                                }
                                                                                else
                                                                                {
                                                                                    System.Windows.MessageBox.Show(Validate_Message, "ERROR", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Error);
                                                                                    return;
                                                                                }
                                                                            }
                                                                        }
                                                                        // The net position check must return true; otherwise
                                                                        // nothing is sent and no message is set here.
                                                                        bool boolFlag = NetPositionValidation(objOrdModel);
                                                                        if (boolFlag)
                                                                        {
                                                                            // A new processor wrapping AddOrder is built for
                                                                            // each submit. BOW orders go through
                                                                            // ProcessBOWRequest and all others through
                                                                            // ProcessRequest.
                                                                            objAOR = new OrderRequestProcessor(new AddOrder());
                                                                            bool boolresult = false;
                                                                            if (objOrdModel.IsBOWOrder)
                                                                                boolresult = objAOR.ProcessBOWRequest(objOrdModel);
                                                                            else
                                                                                boolresult = objAOR.ProcessRequest(objOrdModel);
                                                                            // The reply text is shown whether or not the request
                                                                            // succeeded, and the market protection field is
                                                                            // refilled from UtilityOrderDetails. The submit
                                                                            // button is disabled only on success, so a failed
                                                                            // submit can be retried.
                                                                            ErrorMsg = objOrdModel.ReplyText;
                                                                            MktPT = UtilityOrderDetails.GETInstance.MktProtection;
                                                                            if(boolresult)
                                                                                SLMarketbtnEnability = false;
                                                                        }
                                                                    }
                                                                }
                                                            }
                                                        }
                                                    }

                                                }



                                            }
                                        }





                                    }
                                }
                            }

                        }
                    }

                }
            }
        }
    }
}
