/*
 * Validates the stop-loss order form and sends a new stop-loss order when it passes.
 * StopLossCallProcessRequest reads the form fields and trims them. It then resolves the segment,
 * the BOW flag, the client type, the client id and the participant code. Next it runs a fixed
 * chain of validators: each one writes into _EOErrorMsg, and the first message that comes back is
 * copied to ErrorMsg and ends the chain. If every check passes, ModelCreation fills an OrderModel,
 * which is marked as a stop-loss order and passed through business, entitlement and order-setting
 * checks, some of which ask the user to confirm. The order is then sent through
 * OrderRequestProcessor by either the BOW path or the regular path.
 */
using MarketWatch;
using MarketWatch.ViewModel;
using MarketWatch.ViewModel.Order;
#region NameSpaces
using System;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.SharedMemories;
using System.Windows;
using CommonFrontEnd.ViewModel;
using static CommonFrontEnd.Common.CommonFunctions;
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Common.Validations;
using CommonFrontEnd.Global;
using ScripSegment = CommonFrontEnd.Common.Enumerations.Order.ScripSegment;
using ClientTypes = CommonFrontEnd.Common.Enumerations.Order.ClientTypes;
#endregion

namespace CommonFrontEnd.ViewModel.Order
{
    partial class OrderEntryVM : BaseViewModel
    {
        #region Methods
        /// <summary>
        /// This function is called on click of Buy or Sell button
        /// </summary>        
        private void StopLossCallProcessRequest()
        {
            // The model is created before any validation because its IsBOWOrder flag is set during
            // segment resolution and read by later branches. ModelCreation then receives the same
            // instance by ref and fills it.
            OrderModel objOrderModel = new OrderModel();
            // The visible error is cleared at the start, so a message left over from an earlier
            // click is not shown while this run finds no fault. Early exits that return without
            // setting ErrorMsg therefore leave it empty.
            ErrorMsg = string.Empty;
            // errorMsg is a second ref channel passed to every validator next to _EOErrorMsg.
            // Later steps compare it with "DS" or MiscDictionary.PROCEED to decide whether to ask
            // for confirmation instead of rejecting outright.
            int listIndex = 0;
            long scripCode = 0;
            string errorMsg = string.Empty;
            // TrimStart(null) and TrimEnd(null) strip leading and trailing white space. The ?.
            // operator makes the result null rather than throwing when no segment is selected; a
            // null segment then matches none of the segment comparisons below.
            string checkScripSegment = ScripSelectedSegment?.TrimStart(null).TrimEnd(null);

            // Quantity and reveal quantity stay as strings here. The validators check their
            // format, and they are converted to a number only at PendingDisplayQuantity, after the
            // chain has passed.
            string qtyStr = qty?.TrimStart(null).TrimEnd(null);
            string revQtyStr = revQty?.TrimStart(null).TrimEnd(null);
            bool bonusShares = false;
            // Both flags start false, but they are set to true further down before any code reads
            // them.
            bool MarketOrder = false;

            // The buy/sell indicator is copied once, so every validator and ModelCreation see the
            // same value even if the bound property changes during the message boxes shown later.
            string buySellInd = BuySellInd;

            string priceStr = rate?.TrimStart(null).TrimEnd(null);

            string triPriceStr = trgPrice?.TrimStart(null).TrimEnd(null);

            // For the equity segment the exchange connection is checked first. If it is down, the
            // method returns before any further work and leaves ErrorMsg empty.
            if (checkScripSegment == ScripSegment.Equity.ToString())
            {
                if (!CheckExchgCMConnStatus())
                    return;
                // When the BOW checkbox is ticked on an equity scrip, the segment is switched to
                // NEquity for now and the model is flagged as a BOW order. This lets the client
                // type below be looked up against the NEquity segment.
                if (chkBOWOrder == true)
                {
                    checkScripSegment = ScripSegment.NEquity.ToString();
                    objOrderModel.IsBOWOrder = true;
                }
            }

            // The client type is first resolved from the normal client box and the current
            // segment. For a ticked BOW equity order this call already sees NEquity.
            string clientType = isOldClientId(checkScripSegment, ShortClientSelectedText);

            // For a BOW order the client type is resolved again from the BOW client box, and the
            // segment is set back to Equity. Trace for Equity with the BOW box ticked: the segment
            // becomes NEquity, the type comes from BOWShortClientSelectedText, and the segment
            // becomes Equity again, so every later segment test uses Equity.
            if (objOrderModel.IsBOWOrder)
            {
                clientType = isOldClientId(checkScripSegment, BOWShortClientSelectedText);
                checkScripSegment = ScripSegment.Equity.ToString();
            }

            string minFillStr = MktPT;
            string intrnOrdFlagStr = string.Empty;

            // A scrip whose selected segment is NEquity itself never passed the checkbox branch
            // above. This line flags it as a BOW order here, so the client id below comes from the
            // BOW client box.
            if (checkScripSegment == ScripSegment.NEquity.ToString())
            {
                objOrderModel.IsBOWOrder = true;
            }

            string clientId = string.Empty;
            // The client id is chosen in priority order: the BOW client text for BOW orders, then
            // the client name or the upper-cased short client text for CLIENT, INST and SPLCLI
            // types, then the literal OWN for own-account orders. Any other client type leaves the
            // id empty, and the client id validators below receive it as it is.
            if (objOrderModel.IsBOWOrder)
                clientId = BOWShortClientSelectedText;
            else if (clientType == ClientTypes.CLIENT.ToString() || clientType == ClientTypes.INST.ToString() || clientType == ClientTypes.SPLCLI.ToString())
            {
                // A non-empty ClientName is used as it stands. Only the fallback short client text
                // is trimmed and upper-cased.
                clientId = string.IsNullOrEmpty(ClientName) ? ShortClientSelectedText?.TrimStart(null).TrimEnd(null).ToUpper() : ClientName;
            }
            else if (clientType == ClientTypes.OWN.ToString())
            {
                clientId = ClientTypes.OWN.ToString();
            }

            string retTypeStr = RetTypeSelected?.TrimStart(null).TrimEnd(null);
            string scripId = string.Empty;

            // Equity-like segments take the code and symbol from the equity scrip fields.
            // Derivative, currency and commodity segments take them from the separate code and id
            // fields. Any other segment leaves the scrip code at 0 and the id empty, and the scrip
            // code and scrip id validators then run on those values.
            if (checkScripSegment == ScripSegment.Equity.ToString() || checkScripSegment == ScripSegment.Debt.ToString()
                || checkScripSegment == ScripSegment.EGR.ToString() || checkScripSegment == ScripSegment.NEquity.ToString())
            {
                scripCode = ScripSelectedCode;
                scripId = ScripSymSelected?.TrimStart(null).TrimEnd(null);
            }
            else if (checkScripSegment == ScripSegment.Derivative.ToString() || checkScripSegment == ScripSegment.Currency.ToString()
                || checkScripSegment == ScripSegment.Commodity.ToString())
            {
                scripCode = ScripCodeSelected;
                scripId = ScripIDSelected;
            }

            string participantCode = string.Empty;
            // The participant code is carried only in some cases. In the first group of segments
            // it is carried only for INST and SPLCLI clients. In the second group, which includes
            // NEquity, it is carried for every type except OWN. In all other cases it stays empty.
            if (checkScripSegment == OrderValidations.SECURITIES || checkScripSegment == OrderValidations.CURRENCY
                || checkScripSegment == MiscDictionary.CUR_SEGMENT || (checkScripSegment == ScripSegment.EGR.ToString()))
            {
                if (clientType == ClientTypes.INST.ToString() || clientType == ClientTypes.SPLCLI.ToString())
                {
                    participantCode = txtParticipantCode;
                }
            }
            else if (checkScripSegment == OrderValidations.FUTURES || checkScripSegment == OrderValidations.COMMODITIES || checkScripSegment == ScripSegment.NEquity.ToString())
            {
                if (clientType != ClientTypes.OWN.ToString())
                {
                    participantCode = txtParticipantCode;
                }
            }

            // The exchange is fixed to NSE for every validator and for the model built by this
            // method.
            string exchangeStaticStr = OrderValidations.NSE;

            // These fixed values go into ModelCreation. Because MarketOrder is true, the market
            // protection percentage check further down runs, and the block guarded by !MarketOrder
            // does not.
            bonusShares = true;
            MarketOrder = true;

            // The internal order flag is Y for every order placed here. The ASM/GSM check before
            // sending depends on this flag.
            intrnOrdFlagStr = MiscDictionary.Y_FLAG;

            // Stop-loss orders cannot be placed while split order is ticked. The split-order
            // message is shown and nothing else runs.
            if (chkSplitOrder)
            {
                ErrorMsg = Message.MW_SPLIT_PLACEORDER_ERROR;
            }
            else
            {
                if (objOrderModel.IsBOWOrder)
                {
                    // For BOW orders the BOW login state is checked before any scrip validation.
                    // When CheckBOWLoggedinStatus returns true, the BOW login error is shown and
                    // the method stops.
                    _EOErrorMsg = string.Empty;
                    if (Validations.CheckBOWLoggedinStatus())
                    {
                        _EOErrorMsg = Message.MW_BOW_LOGINERROR;
                    }
                    if (_EOErrorMsg != string.Empty)
                    {
                        ErrorMsg = _EOErrorMsg;
                        return;
                    }
                }

                // Each step of the chain follows the same pattern: clear _EOErrorMsg, call the
                // validator, and copy any non-empty result to ErrorMsg. The next step sits in the
                // else branch, so only the first failure is reported.
                _EOErrorMsg = string.Empty;
                //2  Scrip code validation
                Validations.ValidateScripCode1(Convert.ToString(scripCode), ref _EOErrorMsg, ref errorMsg);
                if (_EOErrorMsg != string.Empty)
                {
                    ErrorMsg = _EOErrorMsg;
                }
                else
                {
                    _EOErrorMsg = string.Empty;
                    // Segment login is checked for the segment of the scrip code. The BOW flag is
                    // passed so the validator can tell a BOW order from a regular one.
                    Validations.ValidateSegLoginForOrders1(Convert.ToString(scripCode), ref _EOErrorMsg, ref errorMsg, objOrderModel.IsBOWOrder);

                    if (_EOErrorMsg != string.Empty)
                    {
                        ErrorMsg = _EOErrorMsg;
                    }
                    else
                    {
                        _EOErrorMsg = string.Empty;
                        //3  Scrip ID validation
                        Validations.ValidateScripID1(scripId, ref _EOErrorMsg, ref errorMsg);
                        if (_EOErrorMsg != string.Empty)
                        {
                            ErrorMsg = _EOErrorMsg;
                        }
                        else
                        {
                            _EOErrorMsg = string.Empty;
                            // Complex instruments are checked against the fixed exchange string
                            // before the scrip code and scrip id are compared with each other.
                            Validations.ValidateComplexInstrumentsForOrders(Convert.ToString(scripCode), exchangeStaticStr, ref _EOErrorMsg, ref errorMsg);
                            if (_EOErrorMsg != string.Empty)
                            {
                                ErrorMsg = _EOErrorMsg;
                            }
                            else
                            {
                                _EOErrorMsg = string.Empty;
                                //4  Scrip code Vs scrip id  validation
                                Validations.ValidateScodeVsScripId1(Convert.ToString(scripCode), scripId, ref _EOErrorMsg, ref errorMsg);
                                if (_EOErrorMsg != string.Empty)
                                {
                                    ErrorMsg = _EOErrorMsg;
                                }
                                else
                                {
                                    _EOErrorMsg = string.Empty;
                                    //5.1 Buy Sell field validation
                                    Validations.ValidateBuySellField1(buySellInd, ref _EOErrorMsg, ref errorMsg);
                                    if (_EOErrorMsg != string.Empty)
                                    {
                                        ErrorMsg = _EOErrorMsg;
                                    }
                                    else
                                    {
                                        _EOErrorMsg = string.Empty;
                                        //6.1  Quantity validation
                                        Validations.ValidateQuantity1(Convert.ToString(scripCode), qtyStr, ref _EOErrorMsg, ref errorMsg);
                                        if (_EOErrorMsg != string.Empty)
                                        {
                                            ErrorMsg = _EOErrorMsg;
                                        }
                                        else
                                        {
                                            _EOErrorMsg = string.Empty;
                                            //6.2  Quantity validation
                                            Validations.VaildateQtyAdditional(Convert.ToString(scripCode), revQtyStr, qtyStr, exchangeStaticStr, ref _EOErrorMsg, ref errorMsg);
                                            if (_EOErrorMsg != string.Empty)
                                            {
                                                ErrorMsg = _EOErrorMsg;
                                            }
                                            else
                                            {
                                                _EOErrorMsg = string.Empty;
                                                //7.2 Reveal quantity validation
                                                Validations.VaildateRevealQuantity1(Convert.ToString(scripCode), revQtyStr, qtyStr, ref _EOErrorMsg, ref errorMsg);
                                                if (_EOErrorMsg != string.Empty)
                                                {
                                                    ErrorMsg = _EOErrorMsg;
                                                }
                                                else
                                                {
                                                    if (!MarketOrder)
                                                    {
                                                        _EOErrorMsg = string.Empty;
                                                        //8.1 Price validation for both Buy and Sell
                                                        Validations.ValidatePrice1(Convert.ToString(scripCode), priceStr, ref _EOErrorMsg, ref errorMsg, 'R');
                                                        if (_EOErrorMsg != string.Empty)
                                                        {
                                                            ErrorMsg = _EOErrorMsg;
                                                            return;
                                                        }
                                                    }

                                                    //9.1 Trigger price validation
                                                    _EOErrorMsg = string.Empty;
                                                    // The trigger price is the field that defines a
                                                    // stop-loss order. It is validated against the scrip
                                                    // and the fixed exchange, and the 'R' argument is
                                                    // passed through as given.
                                                    Validations.ValidateTriggerPrice1(Convert.ToString(scripCode), triPriceStr, exchangeStaticStr, ref _EOErrorMsg, ref errorMsg, 'R');
                                                    if (_EOErrorMsg != string.Empty)
                                                    {
                                                        ErrorMsg = _EOErrorMsg;
                                                    }
                                                    else
                                                    {
                                                        //For Market Protection
                                                        if (MarketOrder)
                                                        {
                                                            _EOErrorMsg = string.Empty;
                                                            // MktPT is the market protection percentage typed on
                                                            // the form. The same field is also stored as
                                                            // minFillStr above, so whatever passes here is what
                                                            // ModelCreation receives.
                                                            ValidateMarketProtectionPercentageUI(Convert.ToString(scripCode), MktPT, ref _EOErrorMsg, ref errorMsg);
                                                            if (_EOErrorMsg != string.Empty)
                                                            {
                                                                ErrorMsg = _EOErrorMsg;
                                                                return;
                                                            }
                                                        }

                                                        //10.1  Client id validation
                                                        _EOErrorMsg = string.Empty;

                                                        // BOW orders validate the client id with the
                                                        // BOW-specific rule, and all other orders with the
                                                        // standard rule. A failure on either path shows the
                                                        // message and returns at once.
                                                        if (objOrderModel.IsBOWOrder)
                                                        {
                                                            Validations.ValidateBOWClientId(clientId, ref _EOErrorMsg, ref errorMsg);
                                                            if (_EOErrorMsg != string.Empty)
                                                            {
                                                                ErrorMsg = _EOErrorMsg;
                                                                return;
                                                            }

                                                        }
                                                        else
                                                        {
                                                            Validations.ValidateClientID1(clientId, ref _EOErrorMsg, ref errorMsg);
                                                            if (_EOErrorMsg != string.Empty)
                                                            {
                                                                ErrorMsg = _EOErrorMsg;
                                                                return;
                                                            }
                                                        }
                                                        _EOErrorMsg = string.Empty;
                                                        //11.1 Client type validation
                                                        Validations.ValidateClientType1(clientType, clientId, ref _EOErrorMsg, ref errorMsg);
                                                        if (_EOErrorMsg != string.Empty)
                                                        {
                                                            ErrorMsg = _EOErrorMsg;
                                                        }
                                                        else
                                                        {
                                                            _EOErrorMsg = string.Empty;
                                                            //15 Client Type Vs Client Id Validation for Business reason
                                                            ValidateClientTypeVsClientIDBusiness(clientId, clientType, ref _EOErrorMsg, ref errorMsg);

                                                            if (_EOErrorMsg != string.Empty)
                                                            {
                                                                ErrorMsg = _EOErrorMsg;
                                                            }
                                                            else
                                                            {
                                                                // _EOErrorMsg is used here as an input as well as an
                                                                // output. For NEquity it is set to the segment name
                                                                // before ValidateRetention1 runs, and any text still
                                                                // in it after the call is treated as a validation
                                                                // error.
                                                                _EOErrorMsg = string.Empty;
                                                                //14 Retention validation IOC/DAY/GTD
                                                                if (checkScripSegment == ScripSegment.NEquity.ToString())
                                                                    _EOErrorMsg = ScripSegment.NEquity.ToString();
                                                                ValidateRetention1(exchangeStaticStr, retTypeStr, ref _EOErrorMsg, ref errorMsg, 'N');
                                                                if (_EOErrorMsg != string.Empty)
                                                                {
                                                                    ErrorMsg = _EOErrorMsg;
                                                                }
                                                                else
                                                                {
                                                                    _EOErrorMsg = string.Empty;

                                                                    // BOW orders go through the retention check a second
                                                                    // time, with the GFN value loaded into _EOErrorMsg
                                                                    // as input. A non-empty result after this call ends
                                                                    // the method.
                                                                    if (objOrderModel.IsBOWOrder)
                                                                    {
                                                                        _EOErrorMsg = MiscDictionary.GFN;
                                                                        ValidateRetention1(exchangeStaticStr, retTypeStr, ref _EOErrorMsg, ref errorMsg, 'N');
                                                                        if (_EOErrorMsg != string.Empty)
                                                                        {
                                                                            ErrorMsg = _EOErrorMsg;
                                                                            return;
                                                                        }
                                                                    }
                                                                    _EOErrorMsg = string.Empty;
                                                                    //19 CPCode  validation
                                                                    bool isCpCodeValid = ValidateCPCode1(Convert.ToString(scripCode), ref clientType, exchangeStaticStr, ref participantCode, ref _EOErrorMsg, ref errorMsg, CMMiscDictionary.STR_MWP);
                                                                    if (_EOErrorMsg != string.Empty)
                                                                    {
                                                                        // A message that starts with the CP prefix is never
                                                                        // shown. If the check still reports the code as
                                                                        // valid, the flow continues; if not, the method
                                                                        // stops silently. Any other non-empty message is
                                                                        // shown and stops the order.
                                                                        if (_EOErrorMsg.StartsWith(MiscDictionary.CP))
                                                                        {
                                                                            if (isCpCodeValid)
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
                                                                            ErrorMsg = _EOErrorMsg;
                                                                            return;
                                                                        }
                                                                    }

                                                                    _EOErrorMsg = string.Empty;
                                                                    //23 Order type validation
                                                                    ValidateOrderType1(exchangeStaticStr, ref _EOErrorMsg, ref errorMsg);
                                                                    if (_EOErrorMsg != string.Empty)
                                                                    {
                                                                        ErrorMsg = _EOErrorMsg;
                                                                    }
                                                                    else
                                                                    {

                                                                        // The scrip master entry is read directly by scrip
                                                                        // code, so the scrip code has to resolve in
                                                                        // objScripMasterDictAll. A strategy id other than -1
                                                                        // marks a strategy scrip, which gets an extra
                                                                        // order-type check.
                                                                        if (MasterSharedMemory.objScripMasterDictAll[scripCode].statergyID != -1)
                                                                        {
                                                                            _EOErrorMsg = string.Empty;
                                                                            ValidateOrderTypeforStatergy(exchangeStaticStr, ref _EOErrorMsg, ref errorMsg);
                                                                            if (_EOErrorMsg != string.Empty)
                                                                            {
                                                                                ErrorMsg = _EOErrorMsg;
                                                                                return;
                                                                            }
                                                                        }


                                                                        // For BOW Requirement
                                                                        if (objOrderModel.IsBOWOrder)
                                                                        {
                                                                            // A BOW order whose client is not accepted by the
                                                                            // BOW client master check stops here. No ErrorMsg is
                                                                            // set in this method for that case.
                                                                            bool isValidBowClient = false;
                                                                            isValidBowClient = ValidateClientIDAgainstBOWClientMaster(scripCode);
                                                                            if (!isValidBowClient)
                                                                                return;
                                                                        }



                                                                        // The model is filled from the trimmed strings and
                                                                        // derived values gathered above, including the
                                                                        // participant code and client type as the CP code
                                                                        // check may have changed them.
                                                                        ModelCreation(Convert.ToString(scripCode), scripId, checkScripSegment, buySellInd,
                                                                             qtyStr, revQtyStr, priceStr, triPriceStr, clientType, clientId, exchangeStaticStr,
                                                                             retTypeStr, participantCode, MarketOrder, bonusShares, minFillStr, intrnOrdFlagStr, ref objOrderModel);

                                                                        // Convert.ToInt32 returns 0 for a null string and
                                                                        // throws on text that is not numeric. By this point
                                                                        // the quantity has already passed the quantity
                                                                        // validators.
                                                                        objOrderModel.PendingDisplayQuantity = Convert.ToInt32(qtyStr);

                                                                        //Added: To Avoid client id formation for BOW clients....
                                                                        if (!objOrderModel.IsBOWOrder)
                                                                            objOrderModel.ClientId = SetCompleteClientID(objOrderModel.ClientId);


                                                                        // These three settings mark the order as coming from
                                                                        // the stop-loss screen, with the Stop order type.
                                                                        // They are set after ModelCreation, so they override
                                                                        // anything it put in those fields.
                                                                        objOrderModel.IsStopLossOrder = true; /// caller for StopLossOrder

                                                                        objOrderModel.ScreenId = (int)ScreenId.STOPLOSS;
                                                                        objOrderModel.NewOrderType = "Stop";

                                                                        _EOErrorMsg = string.Empty;
                                                                        // Both messages are cleared before the post-model
                                                                        // checks, so the ASM/GSM step starts from empty
                                                                        // channels.
                                                                        ErrorMsg = string.Empty;

                                                                        // In this check only the "DS" result changes the
                                                                        // flow: the message gets the confirmation text
                                                                        // appended and the user chooses Yes or No, with No
                                                                        // cancelling. Any other message from this check is
                                                                        // left unshown, and the flow continues.
                                                                        ValidateClientTypeBussinessValidation(Convert.ToString(scripCode), clientType, clientId, ref _EOErrorMsg, ref errorMsg);
                                                                        if (_EOErrorMsg != string.Empty)
                                                                        {
                                                                            if (errorMsg == "DS")
                                                                            {
                                                                                _EOErrorMsg = _EOErrorMsg + Message.MW_ORD_CONFIRM_MSG;
                                                                                MessageBoxResult messageBoxResult = MessageBox.Show(_EOErrorMsg, "ASM/GSM", MessageBoxButton.YesNo, MessageBoxImage.Warning);
                                                                                if (MessageBoxResult.No == messageBoxResult)
                                                                                {
                                                                                    return;
                                                                                }
                                                                            }
                                                                        }

                                                                        // Entitlement, ASM/GSM and order-setting checks run
                                                                        // only for regular orders. BOW orders go straight
                                                                        // from here to RequestPlacingProcess.
                                                                        if (!objOrderModel.IsBOWOrder)
                                                                        {
                                                                            _EOErrorMsg = string.Empty;
                                                                            // Trader entitlement is judged on the finished
                                                                            // model, with the WND report type. A failure shows
                                                                            // its message and stops.
                                                                            bool isTraderEntitlementValid = Validations.TraderEntitlementValidations(objOrderModel, ref _EOErrorMsg, ReportTypes.WND);
                                                                            if (!isTraderEntitlementValid)
                                                                            {
                                                                                ErrorMsg = _EOErrorMsg;
                                                                                return;
                                                                            }

                                                                            // Because intrnOrdFlagStr is set to Y above, this
                                                                            // test always passes. As a result, only futures
                                                                            // orders get the ASM/GSM master check, which stops
                                                                            // the method on failure without setting ErrorMsg
                                                                            // here.
                                                                            if (intrnOrdFlagStr == MiscDictionary.Y_FLAG)
                                                                            {
                                                                                if (objOrderModel?.Segment == OrderValidations.FUTURES)
                                                                                {
                                                                                    bool isValidMaster = Validations.ValidateASMGSM1(objOrderModel.ScripCode, objOrderModel.Segment, CMMiscDictionary.STR_MWP, ref errorMsg);
                                                                                    if (!isValidMaster)
                                                                                    {
                                                                                        return;
                                                                                    }
                                                                                }
                                                                            }

                                                                            // The order-setting limits on quantity and value can
                                                                            // fail in two ways. With PROCEED, the user sees a
                                                                            // Yes/No confirmation and can place the order
                                                                            // anyway. With any other result, an error box is
                                                                            // shown and the order is dropped.
                                                                            bool isValidOSVQ = Validations.OrderSettingValidationForQtyAndValue(objOrderModel, ref _EOErrorMsg, ref errorMsg);
                                                                            if (!isValidOSVQ)
                                                                            {
                                                                                if (errorMsg == MiscDictionary.PROCEED)
                                                                                {
                                                                                    _EOErrorMsg += Message.MW_ORD_CONFIRM_MSG;
                                                                                    MessageBoxResult messageBoxResult = MessageBox.Show(_EOErrorMsg, "DS",
                                                                                        MessageBoxButton.YesNo, MessageBoxImage.Question);
                                                                                    if (MessageBoxResult.No == messageBoxResult)
                                                                                    {
                                                                                        return;
                                                                                    }
                                                                                }
                                                                                else
                                                                                {
                                                                                    MessageBox.Show(_EOErrorMsg, Message.MW_ORSTMOD_VALIDATION, MessageBoxButton.OK,
                                                                                        MessageBoxImage.Error);
                                                                                    return;
                                                                                }
                                                                            }
                                                                            _EOErrorMsg = string.Empty;
                                                                            // The client limit setting is checked in the same
                                                                            // way as the quantity and value limits. It runs only
                                                                            // after those pass or the user confirmed them.
                                                                            bool isValidOSSCLV = Validations.OrderSettingValidationForShirtClientLimit(objOrderModel, ref _EOErrorMsg, ref errorMsg);
                                                                            if (!isValidOSSCLV)
                                                                            {
                                                                                if (errorMsg == MiscDictionary.PROCEED)
                                                                                {
                                                                                    _EOErrorMsg += Message.MW_ORD_CONFIRM_MSG;
                                                                                    MessageBoxResult messageBoxResult = MessageBox.Show(_EOErrorMsg, "DS",
                                                                                        MessageBoxButton.YesNo, MessageBoxImage.Question);
                                                                                    if (MessageBoxResult.No == messageBoxResult)
                                                                                    {
                                                                                        return;
                                                                                    }
                                                                                }
                                                                                else
                                                                                {
                                                                                    MessageBox.Show(_EOErrorMsg, Message.MW_ORSTMOD_VALIDATION, MessageBoxButton.OK,
                                                                                        MessageBoxImage.Error);
                                                                                    return;
                                                                                }
                                                                            }
                                                                        }


                                                                        // RequestPlacingProcess is the last gate. If it
                                                                        // returns false, nothing is sent and ErrorMsg stays
                                                                        // as cleared above.
                                                                        bool isSucessfull = RequestPlacingProcess(objOrderModel);
                                                                        if (isSucessfull)
                                                                        {
                                                                            // The processor is built with an AddOrder strategy,
                                                                            // so this path only places new orders. BOW orders
                                                                            // use ProcessBOWRequest, and all others use
                                                                            // ProcessRequest.
                                                                            OrderRequestProcessor objOrderReqProcessor = new OrderRequestProcessor(new AddOrder());
                                                                            bool isProcessRequestSuccessfull = false;
                                                                            if (objOrderModel.IsBOWOrder)
                                                                                isProcessRequestSuccessfull = objOrderReqProcessor.ProcessBOWRequest(objOrderModel);
                                                                            else
                                                                                isProcessRequestSuccessfull = objOrderReqProcessor.ProcessRequest(objOrderModel);
                                                                            // The reply text on the model is shown whether or
                                                                            // not processing succeeded, so a rejection message
                                                                            // from the request path reaches the screen.
                                                                            ErrorMsg = objOrderModel.ReplyText;
                                                                            // The market protection field is reset to the value
                                                                            // held by UtilityOrderDetails after each send
                                                                            // attempt, ready for the next order.
                                                                            MktPT = UtilityOrderDetails.GETInstance.MktProtection;
                                                                            // Only a successful send disables the stop-loss
                                                                            // market button. A failed send leaves it enabled, so
                                                                            // the user can try again.
                                                                            if (isProcessRequestSuccessfull) SLMarketbtnEnability = false;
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
        #endregion
    }
}
