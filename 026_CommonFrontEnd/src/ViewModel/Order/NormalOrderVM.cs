/*
 * Validates a normal order entry form and sends the order to the exchange. ExecuteOrderMethod
 * first reads and trims the form fields and works out the segment, client type, client id and
 * participant code. It then runs a fixed chain of Validations checks that share the errorMessage
 * and messageCategory fields, stopping at the first failure and showing it through ErrorMsg. After
 * CommonFunctions.ModelCreation fills the OrderModel, entitlement and order-setting checks may ask
 * the user to confirm. The order is sent only after the square-off confirmation in
 * IsAuctionNormalOrder. AcknowledgeBOW, GetClientType1 and IscheckMaxLoss supply the BOW prompt,
 * the client type lookup and the group/GSM alert prompts.
 */
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel.Profiling;
using System;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Threading;
using ScripSegment = CommonFrontEnd.Common.Enumerations.Order.ScripSegment;
using ClientTypes = CommonFrontEnd.Common.Enumerations.Order.ClientTypes;
using OrderModes = CommonFrontEnd.Common.Enumerations.Order.Modes;

namespace CommonFrontEnd.ViewModel.Order
{
    partial class OrderEntryVM : BaseViewModel
    {
        /// <summary>
        /// Orderplacement Method,validates the values and place orders
        /// </summary>
        private void ExecuteOrderMethod()
        {
            // The model is filled in stages. IsBOWOrder is set here, before ModelCreation runs,
            // because it decides which validators, which client id and which request path the rest
            // of the method uses.
            OrderModel objNormalOrderModel = new OrderModel();

            // Clears the previous run's message. Every path that stops on a validation error sets
            // ErrorMsg again, and a sent order replaces it with the exchange reply text.
            ErrorMsg = string.Empty;

            // Focus goes back to the scrip box before any check runs. The null-conditional calls
            // let this step do nothing when the window or the box is absent.
            orderEntryWindow?._txtScip?.Focus();

            try
            {
                // errorMessage carries the error text and messageCategory the message type back from every Validations
                // call by ref. Each check resets errorMessage first, because a non-empty value is the only
                // signal that the check failed.
                errorMessage = string.Empty;
                // Later business checks compare messageCategory with MessageTypes.SystemError.
                // That comparison chooses between a Yes/No "proceed?" prompt and a hard stop, so a
                // stale category must not carry over from an earlier run.
                messageCategory = string.Empty;

                // Both flags stay false unless OCO is ticked further down. They are passed to
                // ModelCreation as they stand.
                bool IsLocErrorCode = false;
                bool IsLocInvExchCode = false;

                // The contract indicator from the main window feeds the additional-quantity,
                // trigger-price, retention, CP-code and order-type checks, as well as the model
                // itself.
                string contractIndicator1 = MainWindowVM.GetInstance.GetIndicatorValue;
                // Every order built here uses mode A. No branch below changes ordMode.
                string ordMode = OrderModes.A.ToString();
                // ScripCode stays 0 when the segment matches neither branch below, so
                // ValidateScripCode1 is then given the text "0".
                Int64 ScripCode = 0;
                string strScripID = MainWindowVM.GetInstance.GetScripID;
                // TrimStart().TrimEnd() removes spaces at both ends. When the form field is unset,
                // the null-conditional leaves the value null instead of throwing.
                string Scrip = ScripSelectedSegment?.TrimStart().TrimEnd();
                string BuySell = BuySellInd;
                string mktProt = MktPT;
                string quant = qty?.TrimStart().TrimEnd();
                string revQuant = revQty?.TrimStart().TrimEnd();
                string limitRate = rate?.TrimStart().TrimEnd();
                string trggPrice = trgPrice?.TrimStart().TrimEnd();

                // Equity orders must pass the equity alert prompts first, and a false result stops
                // the order with no error text. When the BOW box is ticked, Scrip is switched to
                // NEquity for now so that the client type is worked out the BOW way.
                if (Scrip == ScripSegment.Equity.ToString())
                {
                    if (!CheckEquityOrderAlerts())
                        return;
                    if (chkBOWOrder)
                    {
                        Scrip = ScripSegment.NEquity.ToString();
                        objNormalOrderModel.IsBOWOrder = true;
                    }
                }
                // The client type is first taken from the regular short-client text. The BOW
                // branch just below can replace it.
                string ClientType = GetClientType1(Scrip, ShortClientSelectedText);
                string clientid1 = string.Empty;
                // For a ticked BOW box the client type is recomputed from the BOW client text
                // under NEquity, then Scrip is set back to Equity. For example, Equity plus the
                // BOW box gives Scrip NEquity, then a BOW client type, then Scrip Equity again, so
                // the scrip code is still read from the equity fields.
                if (objNormalOrderModel.IsBOWOrder)
                {
                    ClientType = GetClientType1(Scrip, BOWShortClientSelectedText);
                    Scrip = ScripSegment.Equity.ToString();
                }
                // This case covers NEquity chosen directly as the segment rather than through the
                // BOW box. Such an order is also treated as BOW from here on.
                if (Scrip == ScripSegment.NEquity.ToString())
                {
                    objNormalOrderModel.IsBOWOrder = true;
                }
                // The client id is chosen by type. BOW orders use the BOW client text. CLIENT,
                // INST and SPLCLI use ClientName if it is set, else the trimmed, upper-cased short
                // text. OWN uses the literal OWN. Any other type leaves the id empty for the
                // client-id validators to reject.
                if (objNormalOrderModel.IsBOWOrder)
                    clientid1 = BOWShortClientSelectedText;
                else if (ClientType == ClientTypes.CLIENT.ToString() || ClientType == ClientTypes.INST.ToString() || ClientType == ClientTypes.SPLCLI.ToString())
                    clientid1 = string.IsNullOrEmpty(ClientName) ? (ShortClientSelectedText?.TrimStart().TrimEnd().ToUpper()) : ClientName;
                else if (ClientType == ClientTypes.OWN.ToString())
                    clientid1 = ClientTypes.OWN.ToString();
                string RetType = RetTypeSelected?.TrimStart().TrimEnd();
                string partiCode = string.Empty;
                if ((Scrip == MainWindowVM.GetInstance.cmb_CDS || Scrip == MainWindowVM.GetInstance.cmb_Currency || Scrip == MainWindowVM.GetInstance.cmb_Comm) && (ClientType == ClientTypes.INST.ToString() || ClientType == ClientTypes.SPLCLI.ToString()))
                { partiCode = txtParticipantCode; }//Added on 04-07-2019 For New fields partici code ,trade type  in cinvert
                else if ((Scrip == MainWindowVM.GetInstance.cmb_Derv_NRI || Scrip == MainWindowVM.GetInstance.cmb_Derv || Scrip == MainWindowVM.GetInstance.cmb_Derv_New || Scrip == ScripSegment.NEquity.ToString())
                    && (ClientType != ClientTypes.OWN.ToString()))
                { partiCode = txtParticipantCode; }

                // The segment decides which pair of form properties supplies the scrip code and
                // id. Equity-like segments use ScripSelectedCode and ScripSymSelected. Derivative,
                // currency and commodity use ScripCodeSelected and ScripIDSelected.
                if (Scrip == ScripSegment.Equity.ToString()
                    || Scrip == ScripSegment.Debt.ToString() || Scrip == ScripSegment.EGR.ToString() || Scrip == ScripSegment.NEquity.ToString())
                {
                    ScripCode = ScripSelectedCode;
                    strScripID = ScripSymSelected?.TrimStart().TrimEnd();

                }

                else if (Scrip == ScripSegment.Derivative.ToString() || Scrip == ScripSegment.Currency.ToString() || Scrip == ScripSegment.Commodity.ToString())
                {
                    ScripCode = ScripCodeSelected;
                    strScripID = ScripIDSelected?.TrimStart().TrimEnd();
                }

                // BOW orders must pass a BOW login check before anything else. When
                // CheckBOWLoggedinStatus returns true, the LoginForBOWRequired text is shown and
                // the order stops.
                if (objNormalOrderModel.IsBOWOrder)
                {
                    errorMessage = string.Empty;
                    if (Validations.CheckBOWLoggedinStatus())
                    {
                        errorMessage = MessagesConstants.LoginForBOWRequired;
                    }

                    if (errorMessage != string.Empty)
                    {
                        ErrorMsg = errorMessage;
                        return;
                    }
                }

                // From here each check resets errorMessage, runs, and returns on a non-empty
                // result. The order matters: the scrip code is checked alone before the segment
                // login, scrip id and code-versus-id checks use it.
                errorMessage = string.Empty;
                Validations.ValidateScripCode1(ScripCode.ToString(), ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;
                // The BOW flag is passed along so that segment login is judged for the kind of
                // order being placed.
                Validations.ValidateSegLoginForOrders1(ScripCode.ToString(), ref errorMessage, ref messageCategory, objNormalOrderModel.IsBOWOrder);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;
                Validations.ValidateScripID1(strScripID, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;
                // The scrip code and scrip id have each passed their own check by now. This step
                // confirms that the two belong to the same instrument.
                Validations.ValidateScodeVsScripId1(ScripCode.ToString(), strScripID, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;
                Validations.ValidateBuySellField1(BuySell, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;
                // The quantity is checked alone first. Then come the contract-indicator-specific
                // quantity rules, and last the reveal quantity measured against the total
                // quantity.
                Validations.ValidateQuantity1(ScripCode.ToString(), quant, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;
                Validations.VaildateQtyAdditional(ScripCode.ToString(), revQuant, quant, contractIndicator1, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;
                Validations.VaildateRevealQuantity1(ScripCode.ToString(), revQuant, quant, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;
                // The limit price is checked with the 'R' flag. The trigger price below uses the
                // same flag but is checked only for OCO orders.
                Validations.ValidatePrice1(ScripCode.ToString(), rate, ref errorMessage, ref messageCategory, 'R');
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                    //IMP: Added on 01-FEB-2017 For Product Scheme 3in1
                 if (OcoChecked)
                {
                    // Only OCO orders have their trigger price validated. Non-OCO orders still
                    // pass trggPrice to ModelCreation unchecked.
                    errorMessage = string.Empty;
                    Validations.ValidateTriggerPrice1(ScripCode.ToString(), trggPrice, contractIndicator1, ref errorMessage, ref messageCategory, 'R');
                    if (errorMessage != string.Empty)
                    {
                        ErrorMsg = errorMessage;
                        return;
                    }
                }

                // BOW and normal orders use different client-id validators. Both read the same
                // errorMessage field, which is reset just before the branch.
                errorMessage = string.Empty;
                /*Product Scheme Changes Begins*/
                if (objNormalOrderModel.IsBOWOrder)
                {
                    Validations.ValidateBOWClientId(clientid1, ref errorMessage, ref messageCategory);
                    if (errorMessage != string.Empty)
                    {
                        ErrorMsg = errorMessage;
                        return;
                    }
                }
                else
                {
                    Validations.ValidateClientID1(clientid1, ref errorMessage, ref messageCategory);
                    if (errorMessage != string.Empty)
                    {
                        ErrorMsg = errorMessage;
                        return;
                    }
                }
                /*Product Scheme Changes Ends*/

                errorMessage = string.Empty;
                // The client type is validated alone, then matched against the client id. A
                // mismatch stops the order before it reaches the CP-code and order-type checks.
                Validations.ValidateClientType1(ClientType, clientid1, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                //For stoping the order placement if the client type and client id mismatch
                errorMessage = string.Empty;
                Validations.ValidateClientTypeVsClientIDBusiness(clientid1, ClientType, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;
                // For NEquity, errorMessage is set to the segment name before the call, which gives
                // ValidateRetention1 the segment as an input. After the call, a non-empty value
                // still means an error.
                if (Scrip == ScripSegment.NEquity.ToString()) errorMessage = ScripSegment.NEquity.ToString();
                Validations.ValidateRetention1(contractIndicator1, RetType, ref errorMessage, ref messageCategory, 'N');//To validate retention according to the segment
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;
                // ValidateCPCode1 may rewrite ClientType and partiCode by ref, and ModelCreation
                // later uses the rewritten values. A login-required message is always cleared from
                // the screen. With the default client type selected the flow continues; otherwise
                // it stops silently. Any other message stops the order and is shown.
                bool isDefClientTypeSelected = Validations.ValidateCPCode1(ScripCode.ToString(), ref ClientType, contractIndicator1, ref partiCode, ref errorMessage, ref messageCategory, MainWindowVM.GetInstance.ValInd);
                if (errorMessage != string.Empty)
                {
                    if (errorMessage.StartsWith(MessagesConstants.loginRequired))
                    {
                        if (isDefClientTypeSelected)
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

                
                errorMessage = string.Empty;
                // The order type is checked against the contract indicator. This is the last check
                // before the OCO flags are set.
                Validations.ValidateOrderType1(contractIndicator1, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                // An OCO order is marked on the model with order type TriggerOrders, and both
                // location flags become true. A plain order keeps them false.
                if (OcoChecked)
                {
                    IsLocErrorCode = true;
                    IsLocInvExchCode = true;
                    objNormalOrderModel.IsOCOOrder = true;
                    objNormalOrderModel.NewOrderType = MessagesConstants.TriggerOrders;
                }
                else
                {
                    IsLocErrorCode = false;
                    IsLocInvExchCode = false;
                }

                // objScripMasterDictAll is read with the indexer. If the scrip code is missing,
                // the exception goes to the catch at the end, where it is only logged. A
                // statergyID other than -1 together with OCO sends TriggerOrders through the
                // strategy order-type check.
                if (MasterSharedMemory.objScripMasterDictAll[ScripCode].statergyID != -1 && objNormalOrderModel.IsOCOOrder)
                {
                    errorMessage = string.Empty;
                    Validations.ValidateOrderTypeforStatergy(MessagesConstants.TriggerOrders, ref errorMessage, ref messageCategory);
                    if (errorMessage != string.Empty)
                    {
                        ErrorMsg = errorMessage;
                        return;
                    }

                }

                // A split order is tied to an instruction in InstructionMemory through SplitID.
                // The checks below cover the slice count, a matching buy/sell side, the limit
                // price against the instruction's limit, a quantity cap and the same scrip code.
                if (chkSplitOrder)
                {
                    objNormalOrderModel.SplitID = splitInstructionId;
                    objNormalOrderModel.isInstOrder = true;

                    errorMessage = string.Empty;
                    // When CheckMaxSliceORder returns true for one more slice,
                    // ErrorSClientExceedSlice is shown and the order stops.
                    if (CommonFunctions.CheckMaxSliceORder(objNormalOrderModel.SplitID, 1))
                    {
                        errorMessage = MessagesConstants.ErrorSClientExceedSlice;
                        if (errorMessage != string.Empty)
                        {
                            ErrorMsg = errorMessage;
                            return;
                        }
                    }

                    // The slice must be on the same side as its instruction. The instruction's
                    // BuyOrSell is compared with BuySell as plain strings.
                    if (MainWindowVM.GetInstance.InstructionMemory[objNormalOrderModel.SplitID].BuyOrSell != BuySell)
                    {
                        errorMessage = MessagesConstants.BuysellDoesnttMatch;
                        if (errorMessage != string.Empty)
                        {
                            ErrorMsg = errorMessage;
                            return;
                        }
                    }

                    // This covers a buy-side instruction with PriceCondition 0 and a Limit type.
                    // The slice rate may not exceed the instruction's limit. For example, an
                    // instruction limit of 100.50 and a rate of 101 shows the warning and stops
                    // the order, while a rate of 100 passes.
                    if (MainWindowVM.GetInstance.InstructionMemory[objNormalOrderModel.SplitID].BuyOrSell != Constants.Order.Capitalize.BSell &&
                        chkSplitOrder &&
                        (int)MainWindowVM.GetInstance.InstructionMemory[objNormalOrderModel.SplitID].PriceCondition == 0 &&
                        MainWindowVM.GetInstance.InstructionMemory[objNormalOrderModel.SplitID].InstructionType == Common.Enumerations.OrderPriceType.Limit)
                    {
                        // Convert.ToDecimal throws on a non-numeric string. Any such exception is
                        // caught by the handler at the end of the method.
                        decimal limitPriceBkLmt = Convert.ToDecimal(MainWindowVM.GetInstance.InstructionMemory[objNormalOrderModel.SplitID].ConditionPriceSort);

                        if (limitPriceBkLmt < Convert.ToDecimal(limitRate))
                        {
                            string errorMessageLmtPriceBkLmtBuy = MessagesConstants.ErrorSliceValueByLmt + limitPriceBkLmt.ToString() + MessagesConstants.ErrorSliceValueByLmtBuy;
                            MessageBoxResult result = MessageBox.Show(errorMessageLmtPriceBkLmtBuy, MessagesConstants.Warning, MessageBoxButton.OK, MessageBoxImage.Hand);
                            // The box offers only OK, so after the warning the method always
                            // returns.
                            if (result == MessageBoxResult.OK)
                            {
                                return;
                            }
                        }
                    }

                    // This is the sell-side mirror of the check above. The rate may not fall below
                    // the instruction's limit: a limit of 100.50 and a rate of 100 stops the
                    // order.
                    if (MainWindowVM.GetInstance.InstructionMemory[objNormalOrderModel.SplitID].BuyOrSell != Constants.Order.Capitalize.Buy &&
                        chkSplitOrder &&
                        (int)MainWindowVM.GetInstance.InstructionMemory[objNormalOrderModel.SplitID].PriceCondition == 0 &&
                        MainWindowVM.GetInstance.InstructionMemory[objNormalOrderModel.SplitID].InstructionType == Common.Enumerations.OrderPriceType.Limit)
                    {

                        decimal limitPriceBkLmt = Convert.ToDecimal(MainWindowVM.GetInstance.InstructionMemory[objNormalOrderModel.SplitID].ConditionPriceSort);

                        if (limitPriceBkLmt > Convert.ToDecimal(limitRate))
                        {
                            string errorMessageLmtPriceBkLmtSell = MessagesConstants.ErrorSliceValueByLmt + limitPriceBkLmt.ToString() + MessagesConstants.ErrorSliceValueByLmtSell;
                            MessageBoxResult result = MessageBox.Show(errorMessageLmtPriceBkLmtSell, MessagesConstants.Warning, MessageBoxButton.OK, MessageBoxImage.Hand);
                            if (result == MessageBoxResult.OK)
                            {
                                return;
                            }
                        }
                    }

                    // The 999,999,999 quantity cap applies here only to split orders.
                    // Convert.ToInt64 throws if quant is not numeric, and the exception ends up in
                    // the catch block.
                    if (Convert.ToInt64(quant) > 999999999)
                    {
                        errorMessage = MessagesConstants.ErrorQuantityLimit;
                        if (errorMessage != string.Empty)
                        {
                            ErrorMsg = errorMessage;
                            return;
                        }
                    }

                    // NEquity is exempt from the same-scrip rule. For other segments the
                    // instruction's ScripCode string must equal the decimal text of ScripCode.
                    if (Scrip != ScripSegment.NEquity.ToString() &&
                        MainWindowVM.GetInstance.InstructionMemory[objNormalOrderModel.SplitID].ScripCode != ScripCode.ToString())
                    {
                        errorMessage = MessagesConstants.ErrorSplitSameScripCode;
                        if (errorMessage != string.Empty)
                        {
                            ErrorMsg = errorMessage;
                            return;
                        }
                    }
                }

                // BOW orders need the group confirmation from AcknowledgeBOW. A false result stops
                // the order with no error text.
                if (objNormalOrderModel.IsBOWOrder)
                {
                    var proceedOrder = false;
                    proceedOrder = AcknowledgeBOW(ScripCode);
                    if (!proceedOrder) return; 
                }

                // ScreenId is set before ModelCreation, which fills the rest of the model by ref
                // from the trimmed strings gathered above. It uses the ClientType and partiCode as
                // rewritten by ValidateCPCode1.
                objNormalOrderModel.ScreenId = (int)Enums.ScreenId.NormalOrderEntry;
                CommonFunctions.ModelCreation(ScripCode.ToString(), strScripID, Scrip, BuySell, quant, revQuant, limitRate, trggPrice, ClientType, clientid1, contractIndicator1, RetType, partiCode, IsLocInvExchCode, IsLocErrorCode, mktProt, ordMode, ref objNormalOrderModel);

                // The pending display quantity starts as the full order quantity. quant is parsed
                // as an Int32 here.
                objNormalOrderModel.PendingDisplayQuantity = Convert.ToInt32(quant);
                errorMessage = string.Empty;
                ErrorMsg = string.Empty;
                // A SystemError result from the client-entitlement check adds ProceedMsg and asks
                // Yes/No, and No stops the order. A non-empty message of any other category is
                // ignored, and the flow continues.
                Validations.ValidateClientTypeBussinessValidation(ScripCode.ToString(), ClientType, clientid1, ref errorMessage, ref messageCategory);//For New client entitlement functionality
                if (errorMessage != string.Empty)
                {
                    if (messageCategory == MessageTypes.SystemError.ToString())
                    {
                        errorMessage = errorMessage + MessagesConstants.ProceedMsg;
                        MessageBoxResult result = MessageBox.Show(errorMessage, MessagesConstants.ErrorHeading, MessageBoxButton.YesNo, MessageBoxImage.Exclamation);
                        if (MessageBoxResult.No == result)
                        {
                            return;
                        }
                    }
                }

                // Trader entitlement and ASM/GSM checks run only for non-BOW orders. A failed
                // ASM/GSM check returns without setting ErrorMsg.
                if (!objNormalOrderModel.IsBOWOrder)
                {
                    errorMessage = string.Empty;
                    bool orderEntitlementCheck = Validations.TraderEntitlementValidations(objNormalOrderModel, ref errorMessage, MessagesConstants.MarketOrderValidation);
                    if (orderEntitlementCheck == false)
                    {
                        ErrorMsg = errorMessage;
                        return;
                    }

                    //For Asm/Gsm validation For New UI
                    if (objNormalOrderModel?.Segment == ScripSegment.Equity.ToString())
                    {
                        bool checkASMGSM = Validations.ValidateASMGSM1(objNormalOrderModel.ScripCode, objNormalOrderModel.Segment, MainWindowVM.GetInstance.ValInd, ref messageCategory);
                        if (checkASMGSM == false)
                        {
                            return;
                        }
                    }
                }

                // The order-setting checks for quantity/value and for the client limit share one
                // pattern. A SystemError lets the user proceed on Yes; any other failure shows an
                // OK box and always stops.
                if (!objNormalOrderModel.IsBOWOrder)
                {
                    errorMessage = string.Empty;
                    var objordsContainer = Validations.OrderSettingValidationForQtyAndValue(objNormalOrderModel, ref errorMessage, ref messageCategory);
                    if (!objordsContainer)
                    {
                        if (messageCategory == MessageTypes.SystemError.ToString())
                        {
                            errorMessage = errorMessage + MessagesConstants.ProceedMsg;
                            MessageBoxResult result = MessageBox.Show(errorMessage, MessagesConstants.ErrorHeading2, MessageBoxButton.YesNo, MessageBoxImage.Question);
                            if (MessageBoxResult.No == result)
                            {
                                return;
                            }
                        }
                        else
                        {
                            MessageBox.Show(errorMessage, MessagesConstants.LabelDefaultHedding, MessageBoxButton.OK, MessageBoxImage.Hand);
                            return;
                        }
                    }

                    errorMessage = string.Empty;
                    bool objOrdersettingcheckvalidation = Validations.OrderSettingValidationForShirtClientLimit(objNormalOrderModel, ref errorMessage, ref messageCategory);
                    if (!objOrdersettingcheckvalidation)
                    {
                        if (messageCategory == MessageTypes.SystemError.ToString())
                        {
                            errorMessage = errorMessage + MessagesConstants.ProceedMsg;
                            MessageBoxResult result = MessageBox.Show(errorMessage, MessagesConstants.ErrorHeading2, MessageBoxButton.YesNo, MessageBoxImage.Question);
                            if (MessageBoxResult.No == result)
                            {
                                return;
                            }
                        }
                        else
                        {
                            MessageBox.Show(errorMessage, MessagesConstants.LabelDefaultHedding, MessageBoxButton.OK, MessageBoxImage.Hand);
                            return;
                        }
                    }
                }

                if (OcoChecked) objNormalOrderModel.NewOrderType = MessagesConstants.TriggerOrders;
                // The slice quantity may not exceed the instruction's pending quantity. For
                // example, a pending quantity of 500 and an order for 600 stop the order with
                // ErrorQuantityExceedPendingQuantity.
                if (chkSplitOrder)
                {
                    if (Convert.ToInt32(quant) >
                        Convert.ToInt64(MainWindowVM.GetInstance.InstructionMemory[objNormalOrderModel.SplitID].PendingQuantity))
                    {
                        errorMessage = MessagesConstants.ErrorQuantityExceedPendingQuantity;
                        if (errorMessage != string.Empty)
                        {
                            ErrorMsg = errorMessage;
                            return;
                        }
                    }
                }

                // A false result means the user declined the square-off quantity prompt, and the
                // order is dropped without a message.
                var displayBox = IsAuctionNormalOrder(objNormalOrderModel);
                if (displayBox)
                {
                    // BOW orders go through ProcessBOWRequest and all others through
                    // ProcessRequest, both with an AddOrder request. The reply text is shown
                    // whether or not the order succeeded. Market protection is refreshed from
                    // UtilityOrderDetails, and only a success disables the OCO limit button.
                    OrderRequestProcessor objOrderRequestProcessor = new OrderRequestProcessor(new AddOrder());
                    bool orderSuccess = false;

                    if (objNormalOrderModel.IsBOWOrder)
                        orderSuccess = objOrderRequestProcessor.ProcessBOWRequest(objNormalOrderModel);
                    else
                        orderSuccess = objOrderRequestProcessor.ProcessRequest(objNormalOrderModel);

                    ErrorMsg = objNormalOrderModel.ReplyText;
                    MktPT = Global.UtilityOrderDetails.GETInstance.MktProtection;
                    if (orderSuccess) btnOCOLimitEnability = false;
                }
                else return;
            }
            catch (Exception ex)
            {
                // Exceptions from parsing, dictionary lookups or the processors end here. They are
                // logged at low severity, and the user sees no message beyond whatever ErrorMsg
                // already held.
                ExceptionUtility.LogError(ex, (int)Enums.ExceptionSeverity.Low, MessagesConstants.NormalOrderVmmethodname);
            }
        }

        /// <summary>
        /// Returns true when the order may go ahead. A scrip code of 0 or less always returns
        /// false. For a scrip in the ZALVITRO BOW group, the user must answer Yes; any other group
        /// passes without a prompt.
        /// </summary>
        public bool AcknowledgeBOW(long ScripCode)
        {
            string Group = string.Empty;
            if (ScripCode > 0)
            {
                // The group is looked up on the ZALVITRO exchange and compared with BOWGroup by
                // exact string equality.
                Group = CommonFunctions.GetGroupNamebyScripCode(ScripCode, Common.Enumerations.Exchange.ZALVITRO);

                if (Group == MessagesConstants.BOWGroup)
                {
                    string messageBowGroupLogin = MessagesConstants.BowGroupCheckMsg;
                    if (MessageBox.Show(messageBowGroupLogin, MessagesConstants.LableInformation, MessageBoxButton.YesNo) == MessageBoxResult.No)
                        return false;
                    else
                        return true;
                }
                else
                    return true;
            }
            return false;
        }
  
        /// <summary>
        /// Returns true unless all of these hold: net-position validation is on, the square-off
        /// quantity is positive, and the order's OriginalQty exceeds it. In that case the user's
        /// Yes/No answer decides. For example, a square-off of 100 and an OriginalQty of 150 prompt
        /// the user. A null model returns true.
        /// </summary>
        public bool IsAuctionNormalOrder(OrderModel orderModel)
        {
            if (orderModel != null)
            {
                if (Global.UtilityOrderDetails.IsNetPositionValidationApplied)
                {
                    if (Global.UtilityOrderDetails.GETInstance.SquareOffqty > 0)
                    {
                        
                            if (orderModel.OriginalQty > Global.UtilityOrderDetails.GETInstance.SquareOffqty)
                            {

                                MessageBoxResult result = MessageBox.Show(MessagesConstants.MsgSqrQtyLess, MessagesConstants.ExceptionsShown,
                                 MessageBoxButton.YesNo, MessageBoxImage.Hand);

                                if (result == MessageBoxResult.Yes) return true;
                                else
                                    return false;
                            }
                        
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Applies only to Equity or Debt, matched case-insensitively; every other segment returns
        /// true. A No answer to any Yes/No alert returns false. A Gsm value that is set and is not
        /// the dash marker picks alerts by both group and Gsm. Otherwise the alerts depend on the
        /// group alone.
        /// </summary>
        private bool IscheckMaxLoss()
        {
            if (ScripSelectedSegment?.ToLower() == ScripSegment.Equity.ToString().ToLower()
                || ScripSelectedSegment?.ToLower() == ScripSegment.Debt.ToString().ToLower())//For Imposing Warnings or Alerts on the basis of GSM and GROUP
            {
                if (Gsm != MessagesConstants.Dashes && !string.IsNullOrEmpty(Gsm))
                {
                    // A, B1 and T are matched by equality on the trimmed, upper-cased group. Be
                    // and Z are matched by Contains, so these Contains tests run only after the
                    // three equality tests fail.
                    if (Group.Trim().ToUpper() == MessagesConstants.GroupA)
                    {
                        if (Gsm == MessagesConstants.Gsm0)
                        {
                            if (MessageBox.Show(MessagesConstants.GetGroup_A_ShirtClientAlertMessage, MessagesConstants.LableInformation, MessageBoxButton.YesNo) == MessageBoxResult.No)
                                return false;
                        }
                        else
                        {
                            if (MessageBox.Show(string.Format(MessagesConstants.GetGroup_A_GsmAlertMessage, Gsm), MessagesConstants.LableInformation, MessageBoxButton.YesNo) == MessageBoxResult.No)
                                return false;
                        }
                    }
                    else if (Group.Trim().ToUpper() == MessagesConstants.GroupB1)
                    {
                        if (MessageBox.Show(string.Format(MessagesConstants.GetGroup_B1_GsmWarningMessage, Gsm), MessagesConstants.LableInformation, MessageBoxButton.YesNo) == MessageBoxResult.No)
                            return false;
                    }
                    else if (Group.Trim().ToUpper() == MessagesConstants.GroupT)
                    {
                        // For group T, only Gsm0, Gsm3 and Gsm4 raise a prompt. Any other Gsm
                        // value passes without one.
                        switch (Gsm)
                        {
                            case MessagesConstants.Gsm0:
                            case MessagesConstants.Gsm3:
                                if (MessageBox.Show(string.Format(MessagesConstants.GetGroup_T_GsmSafetyAlertMessage, Gsm), MessagesConstants.LableInformation, MessageBoxButton.YesNo) == MessageBoxResult.No)
                                    return false;
                                break;
                            case MessagesConstants.Gsm4:
                                if (MessageBox.Show(string.Format(MessagesConstants.GetGroup_T_GsmWARNINGMessage, Gsm), MessagesConstants.LableInformation, MessageBoxButton.YesNo) == MessageBoxResult.No)
                                    return false;
                                break;
                        }
                    }
                    else if (Group.Trim().ToUpper().Contains(MessagesConstants.GroupBe))
                    {
                        if (Gsm == MessagesConstants.Gsm0)
                        {
                            if (MessageBox.Show(string.Format(MessagesConstants.GetGroupBeShirtClientAlertMessage, Group.Trim().ToUpper()), MessagesConstants.LableInformation, MessageBoxButton.YesNo) == MessageBoxResult.No)
                                return false;
                        }
                        else
                        {
                            if (MessageBox.Show(string.Format(MessagesConstants.GetGroupBeShirtClientWarningMessage, Group.Trim().ToUpper(), Gsm), MessagesConstants.LableInformation, MessageBoxButton.YesNo) == MessageBoxResult.No)
                                return false;
                        }
                    }
                    else if (Group.Trim().ToUpper().Contains(MessagesConstants.GroupZ))
                    {
                        if (Gsm == MessagesConstants.Gsm0)
                        {
                            if (MessageBox.Show(string.Format(MessagesConstants.GetGroupBeShirtClientAlertMessage, Group.Trim().ToUpper()), MessagesConstants.LableInformation, MessageBoxButton.YesNo) == MessageBoxResult.No)
                                return false;
                        }
                        else
                        {
                            if (MessageBox.Show(string.Format(MessagesConstants.GetGroupBeShirtClientWarningMessage, Group.Trim().ToUpper(), Gsm), MessagesConstants.LableInformation, MessageBoxButton.YesNo) == MessageBoxResult.No)
                                return false;
                        }
                    }
                    else
                    {
                        // A group that matches none of the named groups still gets a generic
                        // short-client alert or warning, chosen by whether Gsm equals Gsm0.
                        if (Gsm == MessagesConstants.Gsm0)
                        {
                            if (MessageBox.Show(MessagesConstants.GetShirtClientAlertMessage, MessagesConstants.LableInformation, MessageBoxButton.YesNo) == MessageBoxResult.No)
                                return false;
                        }
                        else
                        {
                            if (MessageBox.Show(string.Format(MessagesConstants.GetShirtClientWarningMessage, Gsm), MessagesConstants.LableInformation, MessageBoxButton.YesNo) == MessageBoxResult.No)
                                return false;
                        }
                    }
                }
                else
                {
                    // Without a usable Gsm, the Be, Z, 1X and IF tests use Contains on Group as it
                    // stands, with no trimming or upper-casing. Group A still uses the trimmed,
                    // upper-cased form.
                    if (Group.Trim().ToUpper() == MessagesConstants.GroupA)
                    {
                        if (MessageBox.Show(MessagesConstants.GetGroupAShirtClientAlertMessage, MessagesConstants.LableInformation, MessageBoxButton.YesNo) == MessageBoxResult.No)
                            return false;
                    }
                    else if (Group.Contains(MessagesConstants.GroupBe))
                    {
                        if (MessageBox.Show(string.Format(MessagesConstants.GetStaticGroupBeShirtClientGroupMessage, Group), MessagesConstants.LableInformation, MessageBoxButton.YesNo) == MessageBoxResult.No)
                            return false;
                    }
                    else if (Group.Contains(MessagesConstants.GroupZ))
                    {
                        if (MessageBox.Show(string.Format(MessagesConstants.GetStaticGroupBeShirtClientGroupMessage, Group), MessagesConstants.LableInformation, MessageBoxButton.YesNo) == MessageBoxResult.No)
                            return false;
                    }
                    else if (Group.Contains(MessagesConstants.Group1X) || Group.Contains(MessagesConstants.GroupIf))
                    {
                        // Groups containing 1X or IF get only an OK box and always return false,
                        // so orders in those groups cannot go on through this path.
                        MessageBox.Show(string.Format(MessagesConstants.GetGroup1Xor_IFShirtClientGroupMessage, Group), MessagesConstants.LableInformation, MessageBoxButton.OK, MessageBoxImage.Hand);
                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Returns CLIENT for NEquity when the BOW client list holds the BOW client text. That test
        /// reads BOWShortClientSelectedText, not the shortClientText parameter. For the three
        /// derivative segments with a listed client, the type comes from client profiling or the
        /// client master. Every other case uses the trimmed client-type selection.
        /// </summary>
        public string GetClientType1(string strSegment, string shortClientText)
        {
            string Clienttype = string.Empty;
            if (strSegment == ScripSegment.NEquity.ToString() && BOWClientIDinputlst.Contains(BOWShortClientSelectedText))
            {
                Clienttype = ClientTypes.CLIENT.ToString();
            }
            else if ((strSegment == MainWindowVM.GetInstance.cmb_Derv_NRI || strSegment == MainWindowVM.GetInstance.cmb_Derv || strSegment == MainWindowVM.GetInstance.cmb_Derv_New) && ClientIDinputlst.Contains(shortClientText))
            {
                // Only the BranchSelected setting reads the type from ClientProfilingVM. A missing
                // (null) setting or any other value uses the client master dictionary instead.
                string setting = MainWindowVM.parser.GetSetting(MessagesConstants.EnableDisableSettings, MessagesConstants.SelectBranchOrRM);
                if (setting != null && setting == MessagesConstants.BranchSelected)
                {
                    // FirstOrDefault returns null when the client is not in ObjClientCollection,
                    // and the type then stays empty.
                    Clienttype = ClientProfilingVM.GetInstance.ObjClientCollection.Where(p1 => p1.ClientCode == shortClientText).FirstOrDefault()?.ClientType ?? string.Empty;
                }
                else
                {
                    // The client master is searched by SBOClientCode. When nothing matches,
                    // FirstOrDefault returns a default pair whose Key is null, which the check
                    // below turns into an empty type.
                    string clientCode = MasterSharedMemory.objClientMasterDict.Where(kvp => kvp.Value.SBOClientCode == shortClientText).FirstOrDefault().Key;
                    if (clientCode != null)
                    {
                        if (MasterSharedMemory.objClientMasterDict.ContainsKey(clientCode))
                            Clienttype = MasterSharedMemory.objClientMasterDict[clientCode].ClientType;
                    }
                }
            }
            else
            {
                // A derivative client that is missing from ClientIDinputlst also lands here and
                // takes the client type from the selection.
                Clienttype = clienttypeselected?.TrimStart().TrimEnd();
            }

            return Clienttype;
        }
    }
}
