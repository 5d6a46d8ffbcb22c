/*
 * Handles the stop-loss limit and OCO submit actions on the order entry view model, plus the BOW
 * checks they use. SLLimitSubmitButton_Click reads the trimmed form fields and resolves the
 * segment, client type, client ID, scrip and CP code. It then runs a fixed chain of validators
 * that share Validate_Message and severnity, and stops at the first failure. If every check
 * passes, it builds an OrderModel through ModelCreation, runs the entitlement, settings and net
 * position checks, and sends an AddOrder request on the BOW or normal path.
 * OCOLimitSubmitButton_Click hands off to LimitSubmitButton_Click unless split ordering is on.
 */
using CommonFrontEnd;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.ViewModel.Settings;
using System;
using System.Windows;
using System.Windows.Controls;
using UserControl = System.Windows.Controls.UserControl;
namespace CommonFrontEnd.ViewModel.Order
{
    partial class OrderEntryVM : BaseViewModel
    {
        /// <summary>
        /// Submits a stop-loss limit order. Each failing check either writes its message to
        /// ErrorMsg or shows a message box and returns. Only a request that passes every step
        /// reaches OrderRequestProcessor.
        /// </summary>
        private void SLLimitSubmitButton_Click()
        {

            // The model starts empty and gets its fields from ModelCreation further down.
            // IsBOWOrder may be set before that, and its value steers which validators run.
            CommonFrontEnd.Model.Order.OrderModel objmodel = new CommonFrontEnd.Model.Order.OrderModel();
            ErrorMsg = string.Empty;
            long scCode = 0;
            string scripID = "";
            string strSegment = ScripSelectedSegment?.TrimStart().TrimEnd();
            string strQty, strRevQty, strTriggerPrice = string.Empty;
            bool flgOnlyCheckConnection = false, flgIsOrderCrossingPrice = false;
            string buyOrsellOderType = BuySellInd;
            // The value read from rate goes into strTriggerPrice, which is checked by
            // ValidatePrice1. The value read from trgPrice goes into retPrice, which is checked by
            // ValidateTriggerPrice1. Both are passed to ModelCreation in that same order.
            strTriggerPrice = rate?.TrimStart().TrimEnd();
            strRevQty = revQty?.TrimStart().TrimEnd();
            string retPrice = trgPrice?.TrimStart().TrimEnd();
            // The BOW master lookup runs only for the Equity segment. When the BOW box is ticked,
            // the segment becomes NEquity here, so clientypereturn below sees it that way.
            if (strSegment == Common.Enumerations.Order.ScripSegment.Equity.ToString())
            {
                if (!BOWOrderValidateScrip())
                    return;
                if (chkBOWOrder)
                {
                    strSegment = Common.Enumerations.Order.ScripSegment.NEquity.ToString();
                    objmodel.IsBOWOrder = true;
                }
            }

            string strClientType = clientypereturn(strSegment, ShortClientSelectedText);
            // A BOW order gets its client type again, this time from the BOW client box. The
            // segment is then set back to Equity, so scrip lookup, CP code and ModelCreation treat
            // it as Equity.
            if(objmodel.IsBOWOrder)
            {
                strClientType = clientypereturn(strSegment, BOWShortClientSelectedText);
                strSegment = Common.Enumerations.Order.ScripSegment.Equity.ToString();
            }

            // ProClient stays "P" for the whole method and is passed to the price, quantity,
            // retention and order type checks. PCL_FLAG is never reassigned, so the ASM/GSM branch
            // below depends only on the BOW flag and the segment.
            string mktPT = MktPT;
            string strRetentionType = RetTypeSelected?.TrimStart().TrimEnd();
            string ProClient = "P";
            flgOnlyCheckConnection = true;
            string PCL_FLAG = "A";
            string severnity = string.Empty;
            // Marks the order as BOW when the selected segment itself was NEquity, not only when
            // the BOW box is ticked.
            if (strSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString())
            {
                objmodel.IsBOWOrder = true;
            }
            // Chooses the client ID. BOW uses the BOW client box. CLIENT, INST and SPLCLI use
            // ClientName, or the trimmed upper-cased short client text when ClientName is empty.
            // OWN uses the literal type name. Any other type leaves it empty for ValidateClientID1
            // to reject.
            string strClientID = string.Empty;
            if (objmodel.IsBOWOrder)
                strClientID = BOWShortClientSelectedText;
            else if (strClientType == Common.Enumerations.Order.ClientTypes.CLIENT.ToString() || strClientType == Common.Enumerations.Order.ClientTypes.INST.ToString() || strClientType == Common.Enumerations.Order.ClientTypes.SPLCLI.ToString())
            {
                strClientID = string.IsNullOrEmpty(ClientName) ? ShortClientSelectedText?.TrimStart().TrimEnd().ToUpper() : ClientName;
            }
            else if (strClientType == Common.Enumerations.Order.ClientTypes.OWN.ToString())
            {
                strClientID = Common.Enumerations.Order.ClientTypes.OWN.ToString();
            }

            // Cash-type segments take code and symbol from the Equity scrip fields. Derivative,
            // Currency and Commodity take them from the other pair. An unmatched segment leaves
            // scCode at 0 and scripID empty, which ValidateScripCode1 then receives.
            if ((strSegment == Common.Enumerations.Order.ScripSegment.Equity.ToString() ||
                 strSegment == Common.Enumerations.Order.ScripSegment.Debt.ToString() ||
                 (strSegment == Common.Enumerations.Order.ScripSegment.EGR.ToString() ||
                  strSegment == Common.Enumerations.Order.ScripSegment.NEquity.ToString())))
            {
                scCode = ScripSelectedCode;
                scripID = ScripSymSelected?.TrimStart().TrimEnd();
            }
            else if ((strSegment == Common.Enumerations.Order.ScripSegment.Derivative.ToString() || strSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString()) ||
                     strSegment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString())
            {
                scCode = ScripCodeSelected;
                scripID = ScripIDSelected;
            }

            // A CP code is sent only for INST or SPLCLI clients in derivative-type segments, or
            // for any non-OWN client in cash-type segments. In every other case it stays empty.
            string strCPCode = string.Empty;
            if ((strSegment == "Currency" || strSegment == "Derivative" || strSegment == "Commodity") && (strClientType == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString() || strClientType == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.SPLCLI.ToString()))
            {
                strCPCode = txtParticipantCode;
            }
            else if ((strSegment == "Equity" || strSegment == "Debt" || (strSegment ==
                Common.Enumerations.Order.ScripSegment.EGR.ToString() || strSegment == Common.Enumerations.Order.ScripSegment.NEquity.ToString())) &&
                     ((strClientType != Common.Enumerations.Order.ClientTypes.OWN.ToString())))
            {
                strCPCode = txtParticipantCode;
            }
            // Split ordering blocks stop-loss submission completely. Only the message is shown,
            // and nothing is validated or sent.
            if (chkSplitOrder)
            {
                ErrorMsg = "Only Limit & Market orders supported for INST Trading";
            }
            else
            {
                // A BOW order is refused at once when CheckBOWLoggedinStatus returns true. No
                // other validator runs in that case.
                if (objmodel.IsBOWOrder)
                {
                    Validate_Message = string.Empty;
                    if (Common.Validations.CheckBOWLoggedinStatus())
                    {
                        Validate_Message = "You are not logged in to BOW";
                    }
                    if (!(Validate_Message == string.Empty))
                    {
                        ErrorMsg = Validate_Message;
                        return;
                    }

                }

                // Each validator writes into Validate_Message by ref. Clearing it first makes sure
                // only the current check's result is tested. The order of checks matters: the
                // scrip code is confirmed before the segment login and scrip ID checks use it.
                Validate_Message = string.Empty;
                CommonFrontEnd.Common.Validations.ValidateScripCode1(Convert.ToString(scCode), ref Validate_Message, ref severnity);
                if ((Validate_Message != string.Empty))
                {
                    ErrorMsg = Validate_Message;
                    return;
                }

                Validate_Message = string.Empty;
                CommonFrontEnd.Common.Validations.ValidateSegLoginForOrders1(Convert.ToString(scCode), ref Validate_Message, ref severnity, objmodel.IsBOWOrder);
                if ((Validate_Message != string.Empty))
                {
                    ErrorMsg = Validate_Message;
                    return;
                }

                Validate_Message = string.Empty;
                CommonFrontEnd.Common.Validations.ValidateScripID1(scripID, ref Validate_Message, ref severnity);
                if ((Validate_Message != string.Empty))
                {
                    ErrorMsg = Validate_Message;
                    return;
                }

                Validate_Message = string.Empty;
                CommonFrontEnd.Common.Validations.ValidateComplexInstrumentsForOrders(Convert.ToString(scCode), ProClient, ref Validate_Message, ref severnity);
                if ((Validate_Message != string.Empty))
                {
                    ErrorMsg = Validate_Message;
                    return;
                }

                Validate_Message = string.Empty;
                CommonFrontEnd.Common.Validations.ValidateScodeVsScripId1(Convert.ToString(scCode), scripID, ref Validate_Message, ref severnity);
                if ((Validate_Message != string.Empty))
                {
                    ErrorMsg = Validate_Message;
                    return;
                }

                Validate_Message = string.Empty;
                CommonFrontEnd.Common.Validations.ValidateBuySellField1(buyOrsellOderType, ref Validate_Message, ref severnity);
                if ((Validate_Message != string.Empty))
                {
                    ErrorMsg = Validate_Message;
                    return;
                }

                Validate_Message = string.Empty;
                // strQty is read only at this point, just before its first validation. Later steps
                // and ModelCreation use this trimmed value.
                strQty = qty?.TrimStart().TrimEnd();
                CommonFrontEnd.Common.Validations.ValidateQuantity1(Convert.ToString(scCode), strQty, ref Validate_Message, ref severnity);
                if ((Validate_Message != string.Empty))
                {
                    ErrorMsg = Validate_Message;
                    return;
                }

                Validate_Message = string.Empty;

                CommonFrontEnd.Common.Validations.VaildateQtyAdditional(Convert.ToString(scCode), strRevQty, strQty, ProClient, ref Validate_Message, ref severnity);

                if ((Validate_Message != string.Empty))
                {
                    ErrorMsg = Validate_Message;
                    return;
                }
                Validate_Message = string.Empty;

                CommonFrontEnd.Common.Validations.VaildateRevealQuantity1(Convert.ToString(scCode), strRevQty, strQty, ref Validate_Message, ref severnity);
                if ((Validate_Message != string.Empty))
                {
                    ErrorMsg = Validate_Message;
                    return;
                }
                // flgIsOrderCrossingPrice is false from its declaration onward, so this price
                // check always runs in this method.
                if (!flgIsOrderCrossingPrice)
                {
                    Validate_Message = string.Empty;

                    CommonFrontEnd.Common.Validations.ValidatePrice1(Convert.ToString(scCode), strTriggerPrice, ref Validate_Message, ref severnity, 'R');

                    if ((Validate_Message != string.Empty))
                    {
                        ErrorMsg = Validate_Message;
                        return;
                    }
                }
                Validate_Message = string.Empty;

                CommonFrontEnd.Common.Validations.ValidateTriggerPrice1(Convert.ToString(scCode), retPrice, ProClient, ref Validate_Message, ref severnity, 'R');

                if ((Validate_Message != string.Empty))
                {
                    ErrorMsg = Validate_Message;
                    return;
                }

                Validate_Message = string.Empty;

                // BOW orders check the client ID against BOW rules. Other orders use
                // ValidateClientID1. Either one stops on a non-empty message.
                if (objmodel.IsBOWOrder)
                {
                    CommonFrontEnd.Common.Validations.ValidateBOWClientId(strClientID, ref Validate_Message, ref severnity);
                    if ((Validate_Message != string.Empty))
                    {
                        ErrorMsg = Validate_Message;
                        return;
                    }
                }
                else
                {
                    CommonFrontEnd.Common.Validations.ValidateClientID1(strClientID, ref Validate_Message, ref severnity);
                    if (!(Validate_Message == string.Empty))
                    {
                        ErrorMsg = Validate_Message;
                        return;
                    }
                }

                Validate_Message = string.Empty;

                CommonFrontEnd.Common.Validations.ValidateClientType1(strClientType, strClientID, ref Validate_Message, ref severnity);

                if ((Validate_Message != string.Empty))
                {
                    ErrorMsg = Validate_Message;
                    return;
                }

                Validate_Message = string.Empty;

                CommonFrontEnd.Common.Validations.ValidateClientTypeVsClientIDBusiness(strClientID, strClientType, ref Validate_Message, ref severnity);

                if ((Validate_Message != string.Empty))
                {
                    ErrorMsg = Validate_Message;
                    return;
                }
                // For an NEquity segment, the message is preloaded with the segment name and
                // passed in through the ref parameter. The check below stops submission unless
                // ValidateRetention1 clears or changes that value.
                Validate_Message = string.Empty;
                if (strSegment == Common.Enumerations.Order.ScripSegment.NEquity.ToString()) Validate_Message = Common.Enumerations.Order.ScripSegment.NEquity.ToString();
                CommonFrontEnd.Common.Validations.ValidateRetention1(ProClient, strRetentionType, ref Validate_Message, ref severnity, 'N');

                if ((Validate_Message != string.Empty))
                {
                    ErrorMsg = Validate_Message;
                    return;
                }

                Validate_Message = string.Empty;
                // BOW orders run the retention check a second time with "IOC" preloaded the same
                // way. As above, the order continues only if the validator leaves the message
                // empty.
                if (objmodel.IsBOWOrder)
                {
                    Validate_Message = "IOC";
                    CommonFrontEnd.Common.Validations.ValidateRetention1(ProClient, strRetentionType, ref Validate_Message, ref severnity, 'N');

                    if ((Validate_Message != string.Empty))
                    {
                        ErrorMsg = Validate_Message;
                        return;
                    }
                }

                Validate_Message = string.Empty;
                // ValidateCPCode1 may rewrite strClientType and strCPCode by ref, and those
                // rewritten values go into ModelCreation. A message starting "With
                // rationalisation" goes on only when the call returned true. Otherwise it stops
                // quietly with ErrorMsg cleared. Any other message is shown and stops the order.
                bool flgIsCPClientDiff = CommonFrontEnd.Common.Validations.ValidateCPCode1(Convert.ToString(scCode), ref strClientType, ProClient, ref strCPCode, ref Validate_Message, ref severnity, "NOE");

                if ((Validate_Message != string.Empty))
                {
                    if (Validate_Message.StartsWith("With rationalisation"))
                    {
                        if (flgIsCPClientDiff)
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

                CommonFrontEnd.Common.Validations.ValidateOrderType1(ProClient, ref Validate_Message, ref severnity);

                if ((Validate_Message != string.Empty))
                {
                    ErrorMsg = Validate_Message;
                    return;
                }

                // Scrips whose strategy ID is anything other than -1 get one more order type
                // check. The lookup indexes the master dictionary directly by scCode.
                if (MasterSharedMemory.objScripMasterDictAll[scCode].statergyID != -1)
                {
                    Validate_Message = string.Empty;
                    CommonFrontEnd.Common.Validations.ValidateOrderTypeforStatergy(ProClient, ref Validate_Message, ref severnity);
                    if ((Validate_Message != string.Empty))
                    {
                        ErrorMsg = Validate_Message;
                        return;
                    }
                }

                // BOW orders also need CheckForTradetoTradesettlement to pass. On false the method
                // returns without touching ErrorMsg.
                if (objmodel.IsBOWOrder)
                {
                    bool flgCheckForSettelment = false;
                    flgCheckForSettelment = CheckForTradetoTradesettlement(scCode);
                    if (!flgCheckForSettelment)
                        return;
                }

                OrderRequestProcessor _objOrdProcessor = null;

                // ModelCreation fills objmodel by ref from the resolved values. The fields
                // assigned after it take their final values here, because the later assignment
                // wins.
                CommonFrontEnd.Common.CommonFunctions.ModelCreation(Convert.ToString(scCode), scripID, strSegment, buyOrsellOderType, strQty,
                    strRevQty, strTriggerPrice, retPrice, strClientType, strClientID, ProClient, strRetentionType,
                    strCPCode, flgIsOrderCrossingPrice, flgOnlyCheckConnection, mktPT, PCL_FLAG, ref objmodel);
                // PendingDisplayQuantity uses the quantity that was already validated. For
                // example, a quantity of "100" gives 100.
                objmodel.PendingDisplayQuantity = Convert.ToInt32(strQty);
                // Only non-BOW orders have their client ID expanded through SetCompleteClientID.
                // BOW orders keep the ID taken from the BOW client box.
                if (!objmodel.IsBOWOrder)
                    objmodel.ClientId = CommonFrontEnd.Common.CommonFunctions.SetCompleteClientID(objmodel.ClientId);
                objmodel.IsStopLossOrder = true;
                objmodel.ScreenId = 6;
                Validate_Message = string.Empty;
                ErrorMsg = string.Empty;
                // Only a "WARNING" severity prompts here, and answering No cancels the order. A
                // non-empty message with any other severity does not stop it at this step.
                CommonFrontEnd.Common.Validations.ValidateClientTypeBussinessValidation(Convert.ToString(scCode), strClientType, strClientID, ref Validate_Message, ref severnity);
                if ((Validate_Message != string.Empty))
                {
                    if (severnity == "WARNING")
                    {
                        Validate_Message = Validate_Message + " \nDo you wish to continue?";
                        MessageBoxResult validationResult = MessageBox.Show(Validate_Message, "Warning Message", MessageBoxButton.YesNo, MessageBoxImage.Warning);

                        if (MessageBoxResult.No == validationResult)
                        {
                            return;
                        }
                    }
                }
                

                // Entitlement, ASM/GSM and order-setting limits apply only to non-BOW orders. BOW
                // orders go straight to the net position check.
                if (!objmodel.IsBOWOrder)
                {
                    Validate_Message = String.Empty;
                    bool Result = Common.Validations.TraderEntitlementValidations(objmodel, ref Validate_Message, "StoplossOE");
                    if (!Result)
                    {
                        ErrorMsg = Validate_Message;
                        return;
                    }

                    if (PCL_FLAG == "A")
                    {

                        if (objmodel?.Segment == "Equity")
                        {
                            // The ASM/GSM check runs only for Equity. On failure it returns here
                            // without setting ErrorMsg.
                            Boolean FlgValidationPass = Common.Validations.ValidateASMGSM1(objmodel.ScripCode, objmodel.Segment, "NOE", ref severnity);

                            if (!FlgValidationPass)
                            {
                                return;
                            }
                        }
                    }

                    // If the quantity/value settings check fails with "ORDER WARNING", the user is
                    // asked to confirm. Any other severity shows an error box and stops the order.
                    bool FlgCheck = CommonFrontEnd.Common.Validations.OrderSettingValidationForQtyAndValue(objmodel, ref Validate_Message, ref severnity);
                    if (!FlgCheck)
                    {
                        if (severnity == "ORDER WARNING")
                        {
                            Validate_Message += "\nDo you wish to continue?";
                            if (MessageBoxResult.No == MessageBox.Show(Validate_Message, "WARNING", System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question))
                            {
                                return;
                            }
                        }
                        else
                        {
                            MessageBox.Show(Validate_Message, "ERROR", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Error);
                            return;
                        }

                    }

                    Validate_Message = String.Empty;

                    // The short-client limit check uses the same rule: an "ORDER WARNING" can be
                    // confirmed, and anything else stops the order with an error box.
                    bool FlgCheckShrt = CommonFrontEnd.Common.Validations.OrderSettingValidationForShirtClientLimit(objmodel, ref Validate_Message, ref severnity);

                    if (!FlgCheckShrt)
                    {
                        if (severnity == "ORDER WARNING")
                        {
                            Validate_Message += "\nDo you wish to continue?";
                            if (MessageBoxResult.No == MessageBox.Show(Validate_Message, "WARNING", System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question))
                            {
                                return;
                            }
                        }
                        else
                        {
                            MessageBox.Show(Validate_Message, "ERROR", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Error);
                            return;
                        }
                    }
                }
                // NewOrderType is cleared on the model before the net position check and sending.
                objmodel.NewOrderType = null;
                #region Net Position Validation (6)
                // When NetPositionValidation returns false, nothing is sent and the method ends
                // without a message from this code.
                bool FlgRetPosVal = NetPositionValidation(objmodel);
                #endregion
                if (FlgRetPosVal)
                {
                    #region Network Communication (7)
                    // BOW orders go through ProcessBOWRequest and all others through
                    // ProcessRequest, both wrapping AddOrder. The reply text is shown whether or
                    // not the send succeeded.
                    _objOrdProcessor = new OrderRequestProcessor(new AddOrder());
                    bool IsSent = false;
                    if (objmodel.IsBOWOrder)
                        IsSent = _objOrdProcessor.ProcessBOWRequest(objmodel);
                    else
                        IsSent = _objOrdProcessor.ProcessRequest(objmodel);

                    ErrorMsg = objmodel.ReplyText;
                    
                    // Market protection is refreshed from the shared order details after each send
                    // attempt.
                    MktPT = UtilityOrderDetails.GETInstance.MktProtection;                   
                    // The submit button is turned off only after a successful send, so a failed
                    // send can be retried.
                    if (IsSent)
                        SLLimitbtnEnability = false;
                    #endregion
                }
            }
          
        }
        /// <summary>
        /// With split ordering on, the OCO submit only shows the INST message. Otherwise it reuses
        /// the normal limit order submit.
        /// </summary>
        private void OCOLimitSubmitButton_Click()
        {
            if (chkSplitOrder)
            {
                ErrorMsg = "Only Limit & Market orders supported for INST Trading";
            }
            else
                LimitSubmitButton_Click();
        }
        /// <summary>
        /// Flips OcoChecked each time it is called.
        /// </summary>
        private void SLOCOChecked()
        {
            if (OcoChecked)
            {
                OcoChecked = false;
            }
            else
            {
                OcoChecked = true;
            }

        }

        /// <summary>
        /// Prepares the form for BOW entry: it sets Equity controls, selects the CLIENT client
        /// type, and then runs the client-type change handling for that selection.
        /// </summary>
        public void PopulateClientIdforBOWchk()
        {
            ControlEnableDisable(CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString());
            clienttypeselected = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
            OnChangeofClientType();
        }

        /// <summary>
        /// Returns true at once when the BOW box is unticked. When ticked, the BOW master must be
        /// non-null, non-empty and contain ScripSelectedCode, or ErrorMsg explains why and false is
        /// returned. A null or empty master gives "BOW Master not found".
        /// </summary>
        public bool BOWOrderValidateScrip()
        {
            if (chkBOWOrder)
            {
                if (MasterSharedMemory.objZalvitroBowScripDetails != null && MasterSharedMemory.objZalvitroBowScripDetails.Count > 0)
                {
                    if (!MasterSharedMemory.objZalvitroBowScripDetails.ContainsKey(ScripSelectedCode))
                    {
                        ErrorMsg = "Scrip not present in BOW Master";
                        return false;
                    }
                }
                else
                {
                    ErrorMsg = "BOW Master not found";
                    return false;
                }
            }
            return true;
        }
    }
}
