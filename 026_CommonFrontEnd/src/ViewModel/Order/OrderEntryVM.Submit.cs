/*
 * Submit turns the order-entry fields into a single order request and sends it. It reads the
 * trimmed bound properties and works out the segment, client type, client identifier
 * (pigeonoption) and participant code. It then runs a fixed chain of Validations calls:
 * errorMessage is cleared before each one, and a non-empty result stops the method with that text
 * in ErrorMsg. One queueNumber is passed by ref through the whole chain, and the later prompts
 * branch on the value it ends with. After the checks, CommonFunctions.ModelCreation fills the
 * OrderModel, non-BOW orders get entitlement and limit checks, and ConfirmOrder decides whether
 * OrderRequestProcessor sends the order. The other methods guard split orders, toggle OCO, preset
 * equity scrip details and check that the selected scrip is present in the BOW scrip details
 * before submitting.
 */
using 슥;
using System;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Order;
using System.Windows;
using CommonFrontEnd.SharedMemories;
using Common = CommonFrontEnd.Common;
using Validations = CommonFrontEnd.Common.Validations;

namespace CommonFrontEnd.ViewModel.Order
{
    using StringConstants = CommonFrontEnd.Common.StringConstants;
    internal partial class OrderEntryVM : BaseViewModel
        {
        /// <summary>
        /// Every early return leaves the order unsent. Most set ErrorMsg, but some only show a
        /// message box, and the FixedIncome ASMGSM check and the ZALVITRO quantity check return
        /// without touching ErrorMsg.
        /// </summary>
        private void Submit()
        {
            OrderModel ordermodel = new OrderModel();
            ErrorMsg = string.Empty;
            int ModifyMarketWatchType = 0;
            long scripCode = 0;
            // scripID keeps ViewModelConstants.CloseBracket, and scripCode stays 0, when the
            // segment matches none of the segment groups below; ValidateScripCode1 and
            // ValidateScripID1 then receive those values.
            string scripID = ViewModelConstants.CloseBracket;
            string limitPrice = string.Empty;
            string segment = ScripSelectedSegment?.TrimStart().TrimEnd();

            string quantity = qty?.TrimStart().TrimEnd();
            string revealedQty = revQty?.TrimStart().TrimEnd();
            // Nothing in this method sets isSquaredOffOrder to true, so the price check in step 10
            // always runs and ModelCreation always gets false.
            bool isSquaredOffOrder = false;
            bool isOfflineMode = false;
            string buySellInd = BuySellInd;
            limitPrice = rate?.TrimStart().TrimEnd();
            string triggerPrice = trgPrice?.TrimStart().TrimEnd();

            // The workstation pre-check runs only for Equity, before the BOW checkbox can switch
            // the segment to NEquity.
            if (segment == Common.Enumerations.Order.ScripSegment.Equity.ToString())
            {
                if ((this.VaildateTraderworkSatationbeforeOrder()) == false)
                {
                    return;
                }
                if (chkBOWOrder == true)
                {
                    // The NEquity value is temporary: the block below reads it to pick the BOW
                    // client type and then sets the segment back to Equity.
                    segment = CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString();
                    ordermodel.IsBOWOrder = true;
                }
            }

            // This is computed from the possibly switched segment; for BOW orders it is
            // overwritten just below.
            string clientType = this.GetClientType(segment, ShortClientSelectedText);

            if (ordermodel.IsBOWOrder)
            {
                // The BOW client type comes from the BOW client text. Example: Equity with
                // chkBOWOrder set gives segment NEquity and IsBOWOrder true here, then the client
                // type from BOWShortClientSelectedText and segment Equity again.
                clientType = this.GetClientType(segment, BOWShortClientSelectedText);
                segment = CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString();
            }
            

            string mktProtection = MktPT;

            string orderSource = string.Empty;

            string pigeonoption = string.Empty;

            // This branch only fires when ScripSelectedSegment itself was NEquity. In that case
            // the segment stays NEquity and the client type comes from ShortClientSelectedText,
            // not from the BOW text.
            if(segment == Common.Enumerations.Order.ScripSegment.NEquity.ToString())
            {
                ordermodel.IsBOWOrder = true;
            }

            // queueNumber starts from the application queue text, and each validator below may
            // rewrite it through its ref parameter.
            string queueNumber = CommonFunctions.GetAppQueueText();

            // pigeonoption is the client identifier used by the client validators and by
            // ModelCreation. BOW orders take the BOW text as is; CLIENT, INST and SPLCLI prefer
            // ClientName, else the trimmed upper-cased short client text; OWN uses the enum name;
            // any other client type leaves it empty.
            if (ordermodel.IsBOWOrder)
                pigeonoption = BOWShortClientSelectedText;
            else
            {
                if (clientType == Common.Enumerations.Order.ClientTypes.CLIENT.ToString() || clientType == Common.Enumerations.Order.ClientTypes.INST.ToString() || clientType == Common.Enumerations.Order.ClientTypes.SPLCLI.ToString())
                {
                    pigeonoption = string.IsNullOrEmpty(ClientName) ? ShortClientSelectedText?.TrimStart().TrimEnd().ToUpper() : ClientName;
                }
                else if (clientType == Common.Enumerations.Order.ClientTypes.OWN.ToString())
                {
                    pigeonoption = Common.Enumerations.Order.ClientTypes.OWN.ToString();
                }
            }


            string retType = RetTypeSelected?.TrimStart().TrimEnd();
            string cpCode = string.Empty;


            // The two segment groups read their scrip code and ID from different selection
            // properties.
            if (segment == Common.Enumerations.Order.ScripSegment.Equity.ToString() || segment == Common.Enumerations.Order.ScripSegment.Debt.ToString()
                || segment == Common.Enumerations.Order.ScripSegment.EGR.ToString() || segment == Common.Enumerations.Order.ScripSegment.NEquity.ToString())
            {
                scripCode = ScripSelectedCode;
                scripID = ScripSymSelected?.TrimStart().TrimEnd();
            }
            else if (segment == Common.Enumerations.Order.ScripSegment.Derivative.ToString() || segment == Common.Enumerations.Order.ScripSegment.Currency.ToString()
                     || segment == Common.Enumerations.Order.ScripSegment.Commodity.ToString())
            {
                scripCode = ScripCodeSelected;
                scripID = ScripIDSelected;
            }

            string AlgoID = string.Empty;




            // cpCode receives the participant code only for these segment and client-type pairs
            // and stays empty otherwise. For BOW orders made through the checkbox, the segment is
            // Equity again by this point, so the EGR/NEquity part matches only a segment that
            // began as NEquity.
            if ((((segment == StringConstants.FixedOrEquity || segment == StringConstants.DebtOrCurrency || segment == ViewModelConstants.SymbolCommodityPF)) && (clientType == Common.Enumerations.Order.ClientTypes.INST.ToString() || clientType == Common.Enumerations.Order.ClientTypes.SPLCLI.ToString())))
            {
                cpCode = txtParticipantCode;
            }
            else if (segment == StringConstants.FixedIncome || segment == StringConstants.PaymentFixed || ((segment == Common.Enumerations.Order.ScripSegment.EGR.ToString() || segment == Common.Enumerations.Order.ScripSegment.NEquity.ToString()) && clientType != Common.Enumerations.Order.ClientTypes.OWN.ToString()))
            {
                cpCode = txtParticipantCode;
            }

            // orderValidity holds ExchangeInfo.MCXExchangeId and is passed as the validity
            // argument to several validators and to ModelCreation.
            string orderValidity = ExchangeInfo.MCXExchangeId;
            // Both values are fixed for every order submitted here; the orderSource value later
            // makes the ASMGSM check depend on the segment alone.
            isOfflineMode = true;
            orderSource = StringConstants.NinetyNine;
            // A ticked split-order box rejects the submit before any validation runs.
            if (chkSplitOrder)
            {
                ErrorMsg = MessageDisplay.FeatureNotAvailMsg;
                return;
            }
            if (ordermodel.IsBOWOrder == true)
            {
                errorMessage = string.Empty;
                // A true result from CheckBOWLoggedinStatus is the condition that raises the BOW
                // login error.
                if (Validations.CheckBOWLoggedinStatus())
                {
                    errorMessage = MessageDisplay.BOWLoginErrMsg;
                }
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
            }
            errorMessage = string.Empty;
            //1. Validate Scrip Code
            Validations.ValidateScripCode1(Convert.ToString(scripCode), ref errorMessage, ref queueNumber);
            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
                return;
            }
            //2. Validate Segment vs Login
            errorMessage = string.Empty;
            // This is the only scrip-level check that is told whether the order is a BOW order.
            Validations.ValidateSegLoginForOrders1(scripCode.ToString(), ref errorMessage, ref queueNumber, ordermodel.IsBOWOrder);
            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
                return;
            }
            //3. Validate Scrip ID

            errorMessage = string.Empty;
            Validations.ValidateScripID1(scripID, ref errorMessage, ref queueNumber);
            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
                return;
            }


            errorMessage = string.Empty;
            //4. Validate Complex Instruments

            Validations.ValidateComplexInstrumentsForOrders(scripCode.ToString(), orderValidity, ref errorMessage, ref queueNumber);

            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
                return;
            }


            errorMessage = string.Empty;
            //5. Validate ScripCode vs ScripId
            Validations.ValidateScodeVsScripId1(scripCode.ToString(), scripID, ref errorMessage, ref queueNumber);
            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
                return;
            }


            errorMessage = string.Empty;
            //6. Validate Buy Sell
            Validations.ValidateBuySellField1(buySellInd, ref errorMessage, ref queueNumber);
            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
                return;
            }


            errorMessage = string.Empty;
            //7. Validate Quantity
            Validations.ValidateQuantity1(scripCode.ToString(), quantity, ref errorMessage, ref queueNumber);
            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
                return;
            }

            errorMessage = string.Empty;
            //8. Validate Additional Quantity
            Validations.VaildateQtyAdditional(scripCode.ToString(), revealedQty, quantity, orderValidity, ref errorMessage, ref queueNumber);
            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
                return;
            }


            errorMessage = string.Empty;
            //9. Validate Revelaed Quantity
            Validations.VaildateRevealQuantity1(scripCode.ToString(), revealedQty, quantity, ref errorMessage, ref queueNumber);
            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
                return;
            }

            // Step 10 is nested only under the squared-off flag, which is always false here.
            if (!isSquaredOffOrder)
            {
                errorMessage = string.Empty;
                //10. Validate Price
                Validations.ValidatePrice1(scripCode.ToString(), limitPrice, ref errorMessage, ref queueNumber, 'R');
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
            }
            errorMessage = string.Empty;
            //11. Validate Trigger Price
            Validations.ValidateTriggerPrice1(scripCode.ToString(), triggerPrice, orderValidity, ref errorMessage, ref queueNumber, 'R');
            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
                return;
            }



            errorMessage = string.Empty;
            //12. Validate Client ID

            if (ordermodel.IsBOWOrder)
            {
                Validations.ValidateBOWClientId(pigeonoption, ref errorMessage, ref queueNumber);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
            }
            else
            {
                Validations.ValidateClientID1(pigeonoption, ref errorMessage, ref queueNumber);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
            }

            errorMessage = string.Empty;

            //13. Validate Client Type

            Validations.ValidateClientType1(clientType, pigeonoption, ref errorMessage, ref queueNumber);
            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
                return;
            }

            errorMessage = string.Empty;
            //14. Validate ClientID vs Client Type
            Validations.ValidateClientTypeVsClientIDBusiness(pigeonoption, clientType, ref errorMessage, ref queueNumber);
            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
                return;
            }
            errorMessage = string.Empty;

            //15. Validate Retention
            if (segment == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString()) errorMessage = CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString();
            // For NEquity, errorMessage enters this call already holding the text "NEquity"
            // instead of empty, so the validator receives it as input. Any text left afterwards,
            // including that text, stops the submit.
            Validations.ValidateRetention1(Common.Constants.ExchangeInfo.MCXExchangeId, retType, ref errorMessage, ref queueNumber, 'N');
            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
                return;
            }
            errorMessage = string.Empty;
            if (ordermodel.IsBOWOrder)
            {
                // The alternate-book order gets a second retention check, with the message
                // variable primed with StringConstants.ZALVITRONeat as the selector. Any text left in
                // it afterwards counts as a failure.
                errorMessage = StringConstants.ZALVITRONeat;
                Validations.ValidateRetention1(Common.Constants.ExchangeInfo.MCXExchangeId, retType, ref errorMessage, ref queueNumber, 'N');
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
            }
            errorMessage = string.Empty;
            //16. Validate CPCode/Participant Code
            bool allowLive = Validations.ValidateCPCode1(scripCode.ToString(), ref clientType, ExchangeInfo.MCXExchangeId, ref cpCode, ref errorMessage, ref queueNumber, GlobalNames.BrokerHouse);
            if (errorMessage != string.Empty)
            {
                // A message beginning with GlobalNames.NSEIBBB is never shown; ErrorMsg is cleared
                // either way. allowLive decides whether submission continues or stops silently.
                if (errorMessage.StartsWith(GlobalNames.NSEIBBB))
                {
                    if (allowLive)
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
                    ErrorMsg = errorMessage;
                    return;
                }
            }

            //17.Validate OrderType on order vs segment
            errorMessage = string.Empty;
            Validations.ValidateOrderType1(orderValidity, ref errorMessage, ref queueNumber);
            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
                return;
            }

            // The strategy order-type check runs only when the scrip master entry for scripCode
            // has a statergyID other than -1.
            if(MasterSharedMemory.objScripMasterDictAll[scripCode].statergyID != -1){
            errorMessage = string.Empty;
            Validations.ValidateOrderTypeforStatergy(ExchangeInfo.MCXExchangeId, ref errorMessage, ref queueNumber);
            if (errorMessage != string.Empty)
            {
                ErrorMsg = errorMessage;
                return;
            }
            }
            // Alternate-book orders also go through the ZALVITRO segment quantity check. That method
            // shows its own message, so this just returns.
            if (ordermodel.IsBOWOrder)
            {
                bool isZALVITROValidation = false;
                isZALVITROValidation = this.ValidateQuantityZALVITROSegments(scripCode);
                if (isZALVITROValidation == false)
                    return;
            }
            //17. Validate Client Type Business Validation

            CommonFunctions.ModelCreation(Convert.ToString(scripCode), scripID, segment, buySellInd, quantity, revealedQty, limitPrice, triggerPrice, clientType, pigeonoption, orderValidity, retType, cpCode, isSquaredOffOrder, isOfflineMode, mktProtection, orderSource, ref ordermodel);
            // Convert.ToInt32 throws on non-numeric or empty text; quantity has already been
            // through step 7.
            ordermodel.PendingDisplayQuantity = Convert.ToInt32(quantity);
            if (!ordermodel.IsBOWOrder) {
                // Only non-BOW orders have their client ID expanded by SetCompleteClientID.
                ordermodel.ClientId = CommonFunctions.SetCompleteClientID(ordermodel.ClientId);
            }
            // Every order from this method is marked as a stop-loss order and tagged with the same
            // screen ID.
            ordermodel.IsStopLossOrder = true;
            ordermodel.ScreenId = 6;
            errorMessage = string.Empty;
            ErrorMsg = string.Empty;
            // A business-validation message blocks the order only when queueNumber equals
            // Delete.tradeExecution and the user answers No. With any other queueNumber the
            // message is ignored and submission goes on.
            Validations.ValidateClientTypeBussinessValidation(Convert.ToString(scripCode), clientType, pigeonoption, ref errorMessage, ref queueNumber);
            if (errorMessage != string.Empty)
            {
                if (queueNumber == Delete.tradeExecution)
                {
                    errorMessage = errorMessage + MessageDisplay.OrderQuestion;
                    MessageBoxResult resultAns = System.Windows.MessageBox.Show(errorMessage, FrontEndNames.Lantetra, MessageBoxButton.YesNo, MessageBoxImage.Exclamation);
                    if (System.Windows.MessageBoxResult.No == resultAns)
                    {

                        return;
                    }
                }

            }
            // The entitlement, ASMGSM and limit checks below apply only to non-BOW orders.
            if(ordermodel.IsBOWOrder == false)
            {
                errorMessage = string.Empty;
                // A failed entitlement check shows its message in ErrorMsg and stops.
                bool traderEnitlement =  Validations.TraderEntitlementValidations(ordermodel, ref errorMessage, Snackbar.OrderAdd);
                if (traderEnitlement == false)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                bool isSLOrderValid, isSliceingValid;
                // orderSource was set to StringConstants.NinetyNine above, so this holds on every
                // call and the ASMGSM check depends only on the FixedIncome segment.
                if (orderSource == StringConstants.NinetyNine)
                {
                    if (ordermodel?.Segment == StringConstants.FixedIncome)
                    {

                        bool isASMGSM = Common.Validations.ValidateASMGSM1(ordermodel.ScripCode, ordermodel.Segment, GlobalNames.BrokerHouse, ref queueNumber);
                        if (!isASMGSM)
                        {
                            // This return leaves ErrorMsg empty; any message comes from
                            // ValidateASMGSM1.
                            return;
                        }
                    }
                }

                // A failed quantity or value check can be overridden: when queueNumber equals
                // GlobalTextNames.QueueNumber the user is asked Yes/No and only No stops. Any
                // other queue value shows an error box and stops.
                isSLOrderValid = Validations.OrderSettingValidationForQtyAndValue(ordermodel, ref errorMessage, ref queueNumber);
                if (!isSLOrderValid)
                {
                    if (queueNumber == GlobalTextNames.QueueNumber)
                    {
                        errorMessage = errorMessage + MessageDisplay.OrderQuestion;
                        MessageBoxResult resultAns = System.Windows.MessageBox.Show(errorMessage, Delete.tradeExecution, MessageBoxButton.YesNo, MessageBoxImage.Question);
                        if (System.Windows.MessageBoxResult.No == resultAns)
                        {

                            return;
                        }
                    }
                    else
                    {
                        System.Windows.MessageBox.Show(errorMessage, FrontEndNames.MessageHeader, MessageBoxButton.OK, MessageBoxImage.Hand);
                        return;
                    }
                }
                errorMessage = string.Empty;
                // The client-limit check follows the same rule: override by Yes under
                // GlobalTextNames.QueueNumber, otherwise an error box and stop.
                isSliceingValid = Validations.OrderSettingValidationForShirtClientLimit(ordermodel, ref errorMessage, ref queueNumber);
                if (!isSliceingValid)
                {
                    if (queueNumber == GlobalTextNames.QueueNumber)
                    {
                        errorMessage = errorMessage + MessageDisplay.OrderQuestion;
                        MessageBoxResult resultAns = System.Windows.MessageBox.Show(errorMessage, Delete.tradeExecution, MessageBoxButton.YesNo, MessageBoxImage.Question);
                        if (System.Windows.MessageBoxResult.No == resultAns)
                        {

                            return;
                        }
                    }
                    else
                    {
                        System.Windows.MessageBox.Show(errorMessage, FrontEndNames.MessageHeader, MessageBoxButton.OK, MessageBoxImage.Hand);
                        return;
                    }
                }
            }
            // NewOrderType is cleared before confirmation, so the request goes out without a new
            // order type.
            ordermodel.NewOrderType = null;
            // Nothing is sent unless ConfirmOrder returns true.
            bool isOrderConfirmed = this.ConfirmOrder(ordermodel);
            if (isOrderConfirmed)
            {
                // One AddOrder-backed processor handles both paths; BOW orders go through
                // ProcessBOWRequest and all other orders through ProcessRequest.
                OrderRequestProcessor orderRequestProcessor = new OrderRequestProcessor(new AddOrder());
                bool response = false;
                if (ordermodel.IsBOWOrder)
                    response = orderRequestProcessor.ProcessBOWRequest(ordermodel);
                else
                    response = orderRequestProcessor.ProcessRequest(ordermodel);

                // The reply text is shown whether or not the request succeeded. MktPT is refreshed
                // from the shared order details, and the SL limit button is disabled only on
                // success.
                ErrorMsg = ordermodel.ReplyText;
                MktPT = UtilityOrderDetails.GETInstance.MktProtection;
                if (response)
                    SLLimitbtnEnability = false;
            }
        }

        /// <summary>
        /// Split orders are rejected the same way as in Submit; PlaceOrder runs only when the split
        /// box is unchecked.
        /// </summary>
        private void AddSplitOrder()
        {
            if (chkSplitOrder)
            {
                ErrorMsg = MessageDisplay.FeatureNotAvailMsg;
                return;
            }
            this.PlaceOrder();
        }
        /// <summary>
        /// Each call inverts OcoChecked.
        /// </summary>
        private void OcoButtonToggleMethod()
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
        /// Presets the form for equity with client type CLIENT. ClientTypeSelectionChanged is
        /// called explicitly so the CLIENT selection is applied at once.
        /// </summary>
        public void SetScripDetails()
        {
            this.SetContractDetails(CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString());
            clienttypeselected = Common.Enumerations.Order.ClientTypes.CLIENT.ToString();
            this.ClientTypeSelectionChanged();
        }

        /// <summary>
        /// Returns true unless the BOW checkbox is ticked and the shared BOW scrip details are null
        /// or empty, or do not contain ScripSelectedCode. Each false result first sets ErrorMsg:
        /// one message for a missing scrip, a different one for missing or empty details.
        /// </summary>
        public bool VaildateTraderworkSatationbeforeOrder()
        {
            if (chkBOWOrder)
            {
                if (MasterSharedMemory.objZalvitroBowScripDetails != null && MasterSharedMemory.objZalvitroBowScripDetails.Count > 0)
                {
                    if (!MasterSharedMemory.objZalvitroBowScripDetails.ContainsKey(ScripSelectedCode))
                    {
                        ErrorMsg = MessageDisplay.NotBOWScripErroMSG;

                        return false;
                    }
                }
                else
                {
                    ErrorMsg = MessageDisplay.BOWScripDownloadErroMSG;
                    return false;
                }
            }
            return true;
        }
    }
}
