/*
 * Holds the order-entry view model's add-order flow and three helpers for closing the window,
 * choosing a default client type and clearing stale client fields. AddOrderCommandHandler reads
 * the trimmed screen fields, picks the scrip code, scrip ID and participant code from the segment
 * and client type, and runs a fixed chain of Validations calls. It then builds an OrderModel with
 * CommonFunctions.ModelCreation, runs the business, entitlement and limit checks with message
 * boxes, and hands the model to an OrderRequestProcessor wrapping AddOrder. The shared fields
 * errorMessage and messageCategory are passed by ref through every check, so their contents carry
 * from one step to the next. OrderEntryScripSelection sets clienttypeselected from per-segment
 * settings, and ScripOEClientTypeEmpty compares the stored type of the chosen client against that
 * field.
 */
using 슥;
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.ViewModel;
using Utilities;
using CommonFunctions = CommonFrontEnd.Common.CommonFunctions;
using Global = CommonFrontEnd.Global;



namespace CommonFrontEnd.ViewModel.Order
{
    internal partial class OrderEntryVM : BaseViewModel
    {
        #region PrivateMethods
        /// <summary>
        /// Validates the order field by field and sends it. Each check clears errorMessage first and stops at
        /// the first error, so the user sees only one message at a time. messageCategory is never cleared
        /// between checks, so each later check sees whatever the previous one left in it. Any
        /// exception is caught at the end and only logged; ErrorMsg keeps its last value.
        /// </summary>
        private void AddOrderCommandHandler()
        {
            // A new model is built on every call. It stays empty until ModelCreation fills it by
            // ref after all field checks pass, so no half-validated order can be sent.
            OrderModel orderModel = new OrderModel();
            // Cleared before anything else so a message from the previous attempt does not stay on
            // screen. The focus call is null-conditional, so a missing window or control simply
            // skips it.
            ErrorMsg = string.Empty;
            orderEntryWindow?.쌇싡?.Focus();
            try
            {
                errorMessage = string.Empty;

                messageCategory = string.Empty;

                // Stays 0 when the segment matches none of the lists below. The checks then
                // receive the text "0".
                long scripCode = 0;

                // This default from b.wn.슱() is replaced only when the segment matches one of the
                // two segment lists below.
                string strScripID = b.wn.슱();

                 // client and bwo are never changed in this method and reach ModelCreation as
                 // false.
                 bool client = false;

                bool bwo = false;

                // appid is passed on to the quantity, CP-code, retention and order-type checks and
                // to ModelCreation.
                string appid = b.wn.싰싍();

                string strMode = Enumerations.Order.Modes.A.ToString();

                // TrimStart().TrimEnd() strips both ends, e.g. "  100 " becomes "100". The
                // null-conditional keeps a null property as null rather than throwing.
                string scripSegment = ScripSelectedSegment?.TrimStart().TrimEnd();

                // BuySellInd and MktPT are used as they stand, without trimming.
                string buySell = BuySellInd;

                string scripQty = qty?.TrimStart().TrimEnd();

                string scripReveleQty = revQty?.TrimStart().TrimEnd();

                string scripRate = rate?.TrimStart().TrimEnd();

                string triggerPrice = trgPrice?.TrimStart().TrimEnd();

                string mkt_Pt = MktPT;

                string clientType = this.GetClientType1(scripSegment, ShortClientSelectedText);

                string clientId = string.Empty;

                // For CLIENT, INST and SPLCLI the ID is ClientName when set, otherwise the
                // upper-cased short client text. OWN gets the literal OWN. Any other type leaves
                // the ID empty for ValidateClientID1 to judge.
                if (clientType == Enumerations.Order.ClientTypes.CLIENT.ToString() || clientType == Enumerations.Order.ClientTypes.INST.ToString() || clientType == Enumerations.Order.ClientTypes.SPLCLI.ToString())
                {
                    clientId = string.IsNullOrEmpty(ClientName) ? ShortClientSelectedText?.TrimStart().TrimEnd().ToUpper() : ClientName;
                }
                else if (clientType == Enumerations.Order.ClientTypes.OWN.ToString())
                {
                    clientId = Enumerations.Order.ClientTypes.OWN.ToString();
                }

                string retType = RetTypeSelected?.TrimStart().TrimEnd();

                string participantCode = string.Empty;

                // The participant code is taken only for these segments with INST or SPLCLI, or,
                // in the next branch, for the other two segments with any type except OWN. In
                // every other case it stays empty.
                if ((scripSegment == b.wn.쌢싔() || scripSegment == b.wn.쌢쌣() || scripSegment == Enumerations.Order.ScripSegment.EGR.ToString() || scripSegment == Enumerations.Order.ScripSegment.NEquity.ToString()) && (clientType == Enumerations.Order.ClientTypes.INST.ToString() || clientType == Enumerations.Order.ClientTypes.SPLCLI.ToString()))
                {
                    participantCode = txtParticipantCode;
                }
                else if ((scripSegment == b.wn.슶쌞() || scripSegment == b.wn.쌛싎()) && clientType != Enumerations.Order.ClientTypes.OWN.ToString())
                {
                    participantCode = txtParticipantCode;
                }

                // Equity, Debt, EGR and NEquity read the code and symbol from ScripSelectedCode
                // and ScripSymSelected. Derivative, Currency and Commodity read ScripCodeSelected
                // and ScripIDSelected instead.
                if (scripSegment == Enumerations.Order.ScripSegment.Equity.ToString() || scripSegment == Enumerations.Order.ScripSegment.Debt.ToString() || scripSegment == Enumerations.Order.ScripSegment.EGR.ToString() || scripSegment == Enumerations.Order.ScripSegment.NEquity.ToString())
                {
                    scripCode = ScripSelectedCode;

                    strScripID = ScripSymSelected?.TrimStart().TrimEnd();
                }
                else if (scripSegment == Enumerations.Order.ScripSegment.Derivative.ToString() || scripSegment == Enumerations.Order.ScripSegment.Currency.ToString() || scripSegment == Enumerations.Order.ScripSegment.Commodity.ToString())
                {
                    scripCode = ScripCodeSelected;

                    strScripID = ScripIDSelected?.TrimStart().TrimEnd();
                }

                //Validation for splitting.
                if (chkSplitOrder == true)
                {
                    // A checked split-order box ends the handler with the message from b.wn.쌉싯()
                    // before any field is validated.
                    ErrorMsg = b.wn.쌉싯();
                    return;
                }

                errorMessage = string.Empty; 

                // Convert.ToString on the long gives plain decimal text, e.g. 500112 becomes
                // "500112". The scrip-based checks below all take this text form.
                Validations.ValidateScripCode1(Convert.ToString(scripCode), ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;

                // The segment-login check runs with false as its last argument and only after the
                // scrip code itself has passed.
                Validations.ValidateSegLoginForOrders1(Convert.ToString(scripCode), ref errorMessage, ref messageCategory, false);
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

                // Code and ID are checked against each other only after each has passed on its
                // own.
                Validations.ValidateScodeVsScripId1(Convert.ToString(scripCode), strScripID, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;

                Validations.ValidateBuySellField1(buySell, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;

                // Quantity is validated against the scrip before the reveal-quantity checks, which
                // take both the reveal and total quantities.
                Validations.ValidateQuantity1(Convert.ToString(scripCode), scripQty, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;

                // VaildateQtyAdditional also receives appid, unlike VaildateRevealQuantity1 that
                // follows it.
                Validations.VaildateQtyAdditional(Convert.ToString(scripCode), scripReveleQty, scripQty, appid, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;

                Validations.VaildateRevealQuantity1(Convert.ToString(scripCode), scripReveleQty, scripQty, ref errorMessage,ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;

                // The price check gets the rate field as it stands, with the flag 'R'.
                // ModelCreation later gets the trimmed scripRate.
                Validations.ValidatePrice1(Convert.ToString(scripCode), rate, ref errorMessage, ref messageCategory, 'R');
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }


                errorMessage = string.Empty;

                // The client checks run in order: ID alone, then type with ID, then the business
                // rule for the pair.
                Validations.ValidateClientID1(clientId, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;

                Validations.ValidateClientType1(clientType, clientId, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;

                Validations.ValidateClientTypeVsClientIDBusiness(clientId, clientType, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;

                // clientType and participantCode go in by ref, so this call can change them.
                // ModelCreation below then uses the updated values, and the returned flag is used
                // only to judge the message that follows.
                bool blValidStation =  Validations.ValidateCPCode1(Convert.ToString(scripCode), ref clientType, appid, ref participantCode, ref errorMessage, ref messageCategory, b.wn.싏싶());
                if (errorMessage != string.Empty)
                {
                    // A message starting with b.wn.싻싻() is never shown. With a valid station the
                    // flow continues, and without one the handler stops silently. Any other
                    // message is shown and stops the handler.
                    if (errorMessage.StartsWith(b.wn.싻싻()) && blValidStation)
                    {
                        ErrorMsg = string.Empty; 
                    }
                    else if (errorMessage.StartsWith(b.wn.싻싻()))
                    {
                        ErrorMsg = string.Empty;
                        return;
                    }
                    else
                    {
                        ErrorMsg = errorMessage;
                        return;
                    }


                }

                errorMessage = string.Empty;

                // Retention is checked with the flag 'N', then the order type, both keyed on
                // appid.
                Validations.ValidateRetention1(appid, retType, ref errorMessage, ref messageCategory, 'N');
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                errorMessage = string.Empty;

                Validations.ValidateOrderType1(appid, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                // ScreenId is set before ModelCreation fills the other fields of the same model.
                orderModel.ScreenId = 6;

                // The argument order has to match the parameters of ModelCreation. Two
                // neighbouring string values in the wrong place would still compile.
                CommonFunctions.ModelCreation(Convert.ToString(scripCode), strScripID, scripSegment, buySell, scripQty, scripReveleQty, scripRate, triggerPrice, clientType, clientId, appid, retType, participantCode, bwo, client, mkt_Pt, strMode, ref orderModel);

                // Convert.ToInt32 returns 0 for a null string and throws on text that is not
                // numeric. Any exception lands in the catch below and is only logged.
                orderModel.PendingDisplayQuantity = Convert.ToInt32(scripQty);

    #region Client Type - Business Validation
                // ErrorMsg is cleared here, so nothing from the field checks is shown during the
                // prompts that follow.
                errorMessage = string.Empty;

                ErrorMsg = string.Empty;

                Validations.ValidateClientTypeBussinessValidation(Convert.ToString(scripCode), clientId, clientType, ref errorMessage,ref messageCategory);

                if (errorMessage != string.Empty)
                {
                    // The business check blocks only through a prompt. If messageCategory equals
                    // b.wn.심슥(), the user gets a Yes/No warning and No ends the handler. Any other
                    // category lets the order go on despite the message.
                    if (messageCategory == b.wn.심슥())
                    {
                        // The text from b.wn.싨싔() is appended to the message before the prompt.
                        errorMessage += b.wn.싨싔();

                        MessageBoxResult result = MessageBox.Show(errorMessage, b.wn.싊쌆(), MessageBoxButton.YesNo, MessageBoxImage.Warning);
                        if (MessageBoxResult.No == result)
                        {
                            return;
                        }
                    }
                }
    #endregion

                errorMessage = string.Empty;

                // Entitlement is checked on the built model, not on the raw fields. A false result
                // shows its message and stops.
                bool blEntitlement = Validations.TraderEntitlementValidations(orderModel, ref errorMessage, b.wn.쌉싪());

                if (!blEntitlement)
                {
                    ErrorMsg = errorMessage;
                    return;
                }

                // The ASM/GSM check runs only for the segment equal to b.wn.슶쌞(). A false result
                // ends the handler without setting ErrorMsg, and the call may change
                // messageCategory.
                if (orderModel?.Segment == b.wn.슶쌞())
                {
                    bool blAsmGsm1 = Validations.ValidateASMGSM1(orderModel.ScripCode, orderModel.Segment, b.wn.싏싶(), ref messageCategory);

                    if (!blAsmGsm1)
                    {
                        return;
                    }
                }


                // On a false result, the category b.wn.싽싓() turns the limit message into a Yes/No
                // question that Yes lets pass. Any other category shows a Stop box and ends the
                // handler.
                bool blqtyAndValueReached = Validations.OrderSettingValidationForQtyAndValue(orderModel, ref errorMessage, ref messageCategory);

                if (!blqtyAndValueReached)
                {
                    if (messageCategory == b.wn.싽싓())
                    {
                        errorMessage += b.wn.싨슼();

                        MessageBoxResult result = MessageBox.Show(errorMessage, b.wn.심슥(), MessageBoxButton.YesNo, MessageBoxImage.Question);
                        if (MessageBoxResult.No == result)
                        {
                            return;
                        }
                    }
                    else
                    {
                        MessageBox.Show(errorMessage, b.wn.싂싼(), MessageBoxButton.OK, MessageBoxImage.Stop);

                        return;
                    }
                }
                errorMessage = string.Empty;

                // The client-limit check follows the same rule as the quantity and value check
                // above, with the same categories and captions.
                bool blclientLimitReached = Validations.OrderSettingValidationForShirtClientLimit(orderModel, ref errorMessage, ref messageCategory);

                if (!blclientLimitReached)
                {
                    if (messageCategory == b.wn.싽싓())
                    {
                        errorMessage += b.wn.싨슼();

                        MessageBoxResult result = MessageBox.Show(errorMessage, b.wn.심슥(), MessageBoxButton.YesNo, MessageBoxImage.Question);
                        if (MessageBoxResult.No == result)
                        {
                            return;
                        }
                    }
                    else
                    {
                        MessageBox.Show(errorMessage, b.wn.싂싼(), MessageBoxButton.OK, MessageBoxImage.Stop);

                        return;
                    }

                }

                    // The cleared message is replaced at once by the confirmation text below.
                    errorMessage = string.Empty;

                // The final confirmation message replaces anything left in errorMessage.
                errorMessage = b.wn.쌉쌗();

                // messageCategory still holds the category set by the last limit check. Whether the final
                // prompt appears therefore depends on those checks, not on a fresh value.
                if (messageCategory == b.wn.싽싓() || messageCategory == b.wn.슱())
                {
                    // The suffix from b.wn.싨슼() is added to the confirmation text before the
                    // Yes/No prompt, whose caption comes from b.wn.쌢쌑().
                    errorMessage += b.wn.싨슼();

                    MessageBoxResult result = MessageBox.Show(errorMessage, b.wn.쌢쌑(), MessageBoxButton.YesNo, MessageBoxImage.Question);

                    if (MessageBoxResult.No == result)
                    {
                        return;
                    }
                }

                // IsAuctionNormalOrder decides whether the order is sent. When it returns false,
                // the handler ends here without setting a message of its own.
                bool blSend = this.IsAuctionNormalOrder(orderModel);
                if (blSend)
                {
                    // A new processor with a new AddOrder is built for each order.
                    OrderRequestProcessor orderRequestProcessor = new OrderRequestProcessor(new AddOrder());

                    orderRequestProcessor.ProcessRequest(orderModel);

                    // The reply text left on the model by ProcessRequest becomes the screen
                    // message. MktPT is then reloaded from the shared order settings so the field
                    // shows the current protection value.
                    ErrorMsg = orderModel.ReplyText;
                    MktPT = Global.UtilityOrderDetails.GETInstance.MktProtection;
                }
                else return;
            }
            catch (Exception ex)
            {
                // The exception is logged with -1 and the value of b.wn.슱(). The user gets no new
                // message from this path.
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
        }

        public static void CloseOrderCommandHandler(object obj)
        {
            // Takes the first open NormalOrderEntry window. It is also stored in orderEntryWindow, which
            // AddOrderCommandHandler uses for focus.
            orderEntryWindow = Application.Current.Windows.OfType<NormalOrderEntry>().FirstOrDefault();
            // The window position is passed to SetWindowsLocation before the window is hidden.
            CommonFunctions.SetWindowsLocation(orderEntryWindow);
            // The owner is re-enabled, focused and activated so that input returns to it once this
            // window goes away.
            if (orderEntryWindow.Owner != null)
            {
                orderEntryWindow.Owner.IsEnabled = true;
                orderEntryWindow.Owner.Focus();
                orderEntryWindow.Owner.Activate();
            }
            // The window is removed from the windows dictionary by name and then hidden, not
            // closed, so the same instance stays in memory. The main window gets focus last.
            CommonFunctions.RemoveFromWindowsDict(orderEntryWindow?.Name);
            orderEntryWindow?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        private void OrderEntryKeyDownHandler(object obj)
        {
            if (obj != null)
            {
                ComboBox txtBox = new ComboBox();

                txtBox = obj as ComboBox;
            }
        }

        /// <summary>
        /// Sets clienttypeselected from per-segment settings. Because &amp;&amp; binds tighter than
        /// ||, the body runs when BOW is checked with Equity selected, or whenever NEquity is
        /// selected whatever the BOW box. In all other cases clienttypeselected keeps its previous
        /// value.
        /// </summary>
        private void OrderEntryScripSelection()
        {
            if (chkBOWOrder && ScripSelectedSegment == Enumerations.Order.ScripSegment.Equity.ToString() || ScripSelectedSegment == Enumerations.Order.ScripSegment.NEquity.ToString())
            {
                // The check flags are strings compared with "True" exactly, so any other text,
                // such as "true", takes the else branches.
                if (ShortClientIDNseCheck == "True")
                {
                    // On the NSE path, CLIENT and OWN are kept, and any other stored type falls
                    // back to CLIENT.
                    if (Global.UtilityOrderDetails.GETInstance.NseClientType == Enumerations.Order.ClientTypes.CLIENT.ToString())
                    {
                        clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                    }
                    else if (Global.UtilityOrderDetails.GETInstance.NseClientType == Enumerations.Order.ClientTypes.OWN.ToString())
                    {
                        clienttypeselected = Enumerations.Order.ClientTypes.OWN.ToString();
                    }
                    else
                        clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                }
                else if (ScripSelectedSegment == Enumerations.Order.ScripSegment.Equity.ToString())
                {
                    // Equity and Debt map INST and SPLCLI to CLIENT. Derivative, Currency,
                    // Commodity and EGR keep INST and SPLCLI as they are.
                    if (ShortClientIDEquityCheck == "True")
                    {
                        if (Global.UtilityOrderDetails.GETInstance.EQClientType == Enumerations.Order.ClientTypes.CLIENT.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.EQClientType == Enumerations.Order.ClientTypes.INST.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.EQClientType == Enumerations.Order.ClientTypes.OWN.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.OWN.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.EQClientType == Enumerations.Order.ClientTypes.SPLCLI.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                        }

                        else
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();

                    }

                    else
                        clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                }
                else if (ScripSelectedSegment == Enumerations.Order.ScripSegment.Derivative.ToString())
                {
                    // Each segment branch follows the same pattern: with its flag set, the stored
                    // type for that segment is mapped, and otherwise the result is CLIENT.
                    if (ShortClientIDDerCheck == "True")
                    {
                        if (Global.UtilityOrderDetails.GETInstance.DERClientType == Enumerations.Order.ClientTypes.CLIENT.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.DERClientType == Enumerations.Order.ClientTypes.INST.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.INST.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.DERClientType == Enumerations.Order.ClientTypes.OWN.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.OWN.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.DERClientType == Enumerations.Order.ClientTypes.SPLCLI.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.SPLCLI.ToString();
                        }
                        else
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                    }
                    else
                        clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                }
                else if (ScripSelectedSegment == Enumerations.Order.ScripSegment.Currency.ToString())
                {
                    if (ShortClientIDCurCheck == "True")
                    {
                        if (Global.UtilityOrderDetails.GETInstance.CURClientType == Enumerations.Order.ClientTypes.CLIENT.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.CURClientType == Enumerations.Order.ClientTypes.INST.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.INST.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.CURClientType == Enumerations.Order.ClientTypes.OWN.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.OWN.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.CURClientType == Enumerations.Order.ClientTypes.SPLCLI.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.SPLCLI.ToString();
                        }
                        else
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                    }
                    else
                        clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                }
                else if (ScripSelectedSegment == Enumerations.Order.ScripSegment.Debt.ToString())
                {
                    if (ShortClientIDDebtCheck == "True")
                    {
                        if (Global.UtilityOrderDetails.GETInstance.DEBTClientType == Enumerations.Order.ClientTypes.CLIENT.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.DEBTClientType == Enumerations.Order.ClientTypes.INST.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.DEBTClientType == Enumerations.Order.ClientTypes.OWN.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.OWN.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.DEBTClientType == Enumerations.Order.ClientTypes.SPLCLI.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                        }
                        else
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                    }
                    else
                        clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                }

                else if (ScripSelectedSegment == Enumerations.Order.ScripSegment.Commodity.ToString())
                {
                    if (ShortClientIDCommCheck == "True")
                    {
                        if (Global.UtilityOrderDetails.GETInstance.COMClientType == Enumerations.Order.ClientTypes.CLIENT.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.COMClientType == Enumerations.Order.ClientTypes.INST.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.INST.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.COMClientType == Enumerations.Order.ClientTypes.OWN.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.OWN.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.COMClientType == Enumerations.Order.ClientTypes.SPLCLI.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.SPLCLI.ToString();
                        }
                        else
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                    }
                    else
                        clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                }
                else if (ScripSelectedSegment == Enumerations.Order.ScripSegment.EGR.ToString())
                {
                    if (ShortClientIDEgrCheck == "True")
                    {
                        if (Global.UtilityOrderDetails.GETInstance.EgrClientType == Enumerations.Order.ClientTypes.CLIENT.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.EgrClientType == Enumerations.Order.ClientTypes.INST.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.INST.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.EgrClientType == Enumerations.Order.ClientTypes.OWN.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.OWN.ToString();
                        }
                        else if (Global.UtilityOrderDetails.GETInstance.EgrClientType == Enumerations.Order.ClientTypes.SPLCLI.ToString())
                        {
                            clienttypeselected = Enumerations.Order.ClientTypes.SPLCLI.ToString();
                        }
                        else
                            clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                    }
                    else
                        clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
                }

                else
                    clienttypeselected = Enumerations.Order.ClientTypes.CLIENT.ToString();
            }

        }

#region Method to make clienttype empty on scrip order entry screen
        /// <summary>
        /// Clears the client name, participant code and message when the stored type of the chosen
        /// client differs from clienttypeselected. For example, a client stored as INST while
        /// CLIENT is selected clears all three. An empty short client text, or no matching client,
        /// leaves everything unchanged.
        /// </summary>
        private void ScripOEClientTypeEmpty(string strSegment)
        {
            if (!string.IsNullOrEmpty(ShortClientSelectedText))
            {
                // The lookup searches the values for a ClientID equal to the short client text and
                // takes the key of the first match. With no match, FirstOrDefault yields a default
                // pair whose Key is null, which the check below catches.
                string strClientShortName = MasterSharedMemory.objClientMasterDict.FirstOrDefault(clientMaster => clientMaster.Value.ClientID == ShortClientSelectedText).Key;
                string strClientType = string.Empty;

                if (strClientShortName != null)
                {
                    if (MasterSharedMemory.objClientMasterDict.ContainsKey(strClientShortName))
                        strClientType = MasterSharedMemory.objClientMasterDict[strClientShortName].ClientType;

                    // A key found in the dictionary is always present, so the type is always read
                    // here. It is compared as a plain string with clienttypeselected, which
                    // OrderEntryScripSelection sets.
                    if (strClientType != clienttypeselected)
                    {
                        ClientName = string.Empty;
                        txtParticipantCode = string.Empty;
                        ErrorMsg = string.Empty;
                    }
                }
            }
        }
#endregion

#endregion
    }
}
