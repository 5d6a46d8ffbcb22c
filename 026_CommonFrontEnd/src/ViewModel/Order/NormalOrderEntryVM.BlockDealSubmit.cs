/*
 * Validates a block-deal order entered on the order-entry screen, builds the order model and sends
 * it, with helpers that close the entry window, pick a default client type and clear client
 * details. BlockDealSubmitButton_Click gathers the trimmed screen fields and runs a fixed chain of
 * Validations calls. Each call reports failure through the shared Validate_Message and
 * Message_Category fields, and the first failure is copied to ErrorMsg before the method returns.
 * Once the field checks pass, CommonFunctions.ModelCreation fills an OrderModel; entitlement,
 * limit and position checks then run on that model, some of them asking the user to confirm.
 * AssignClientTypeFromGlobal and clearMessage read and write the same clienttypeselected,
 * ClientName and txtParticipantCode state that the submit path reads.
 */
using System;
using System.Linq;
using System.Windows.Input;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using System.Windows.Controls;
using CommonFrontEnd.Global;
using CommonFrontEnd.SharedMemories;
using System.Windows;
using CommonFrontEnd.View.Order;
using CommonFrontEnd.Processor.Order;
using static CommonFrontEnd.Common.Enumerations.Order;

namespace CommonFrontEnd.ViewModel.Order
{
    partial class OrderEntryVM : BaseViewModel
    {
        /// <summary>
        /// Block Deal Submit Button Click
        /// </summary>
        private void BlockDealSubmitButton_Click()
        {
            // The model stays empty until ModelCreation fills it by ref, after every field-level
            // check has passed; the checks from the entitlement step onward read this model rather
            // than the raw fields.
            Model.Order.OrderModel OrdModel = new Model.Order.OrderModel();
            ErrorMsg = string.Empty;
            // Both the window and its button are reached through null-conditionals, so a missing
            // window or button skips the focus move without throwing.
            mWindow?.BtnBlockDeal?.Focus();
            try
            {
                Validate_Message = string.Empty;
                Message_Category = string.Empty;
                long ScripCode = 0;
                string ScripSym = "";
                bool booILL = false;
                bool booSLBM = false;
                // Block deals are sent with the fixed order-type code "K", and mode "A" is used
                // for sModeType; both values reach the quantity, CP code, retention and order-type
                // checks as well as ModelCreation.
                String ClientSpread = "K";
                string sModeType = Modes.A.ToString();
                // TrimStart().TrimEnd() trims both ends, and the null-conditional leaves the local
                // null when the bound property is null rather than throwing.
                string _symbology = ScripSelectedSegment?.TrimStart().TrimEnd();
                string _buysell = BuySellInd;
                String _quantity = qty?.TrimStart().TrimEnd();
                String _RevealQuantity = revQty?.TrimStart().TrimEnd();
                String _rate = rate?.TrimStart().TrimEnd();
                String _triggerprice = trgPrice?.TrimStart().TrimEnd();
                string _brokeragetype = MktPT;
                // The client type comes from the segment together with the short client id; the
                // branches below compare it against the ClientTypes names as strings.
                string _clienttype = clientypereturn(_symbology, ShortClientSelectedText);
                String _pan = string.Empty;
                // The id passed on as _pan depends on the client type. For CLIENT, INST and SPLCLI
                // it is ClientName, or the upper-cased short client id when ClientName is empty;
                // for example, " abc1 " becomes "ABC1". For OWN it is the literal "OWN", and any
                // other type leaves it empty.
                if (_clienttype == ClientTypes.CLIENT.ToString() || _clienttype == ClientTypes.INST.ToString() || _clienttype == ClientTypes.SPLCLI.ToString())
                {
                    _pan = string.IsNullOrEmpty(ClientName) ? ShortClientSelectedText?.TrimStart().TrimEnd().ToUpper() : ClientName;
                }
                else if (_clienttype == ClientTypes.OWN.ToString())
                {
                    _pan = ClientTypes.OWN.ToString();
                }

                String _retention = RetTypeSelected?.TrimStart().TrimEnd();
                String _cpcode = string.Empty;

                // The participant code is sent only in these cases: Currency, Derivative, EGR and
                // NEquity orders with an INST or SPLCLI client, and Equity or Debt orders with any
                // client type other than OWN. Every other combination, including all Commodity
                // orders, sends an empty code.
                if ((_symbology == "Currency" || _symbology == "Derivative" || _symbology == ScripSegment.EGR.ToString() || _symbology == ScripSegment.NEquity.ToString()) && (_clienttype == ClientTypes.INST.ToString() || _clienttype == ClientTypes.SPLCLI.ToString()))
                {
                    _cpcode = txtParticipantCode;
                }
                else if ((_symbology == "Equity" || _symbology == "Debt") && _clienttype != ClientTypes.OWN.ToString())
                {
                    _cpcode = txtParticipantCode;
                }

                // Equity-like segments take the code and symbol from the ScripSelected pair of
                // properties, while Derivative, Currency and Commodity take them from the
                // ScripCodeSelected and ScripIDSelected pair. Any other segment leaves the code at
                // 0 and the symbol empty, and the scrip checks below then run on those values.
                if (_symbology == ScripSegment.Equity.ToString() || _symbology == ScripSegment.Debt.ToString() || _symbology == ScripSegment.EGR.ToString() || _symbology == ScripSegment.NEquity.ToString())
                {
                    ScripCode = ScripSelectedCode;
                    ScripSym = ScripSymSelected?.TrimStart().TrimEnd();
                }
                else if (_symbology == ScripSegment.Derivative.ToString() || _symbology == ScripSegment.Currency.ToString() || _symbology == ScripSegment.Commodity.ToString())
                {
                    ScripCode = ScripCodeSelected;
                    ScripSym = ScripIDSelected?.TrimStart().TrimEnd();
                }
                // A block deal cannot be split, so a checked split-order box stops submission with
                // this message before any validation runs.
                if (chkSplitOrder)
                {
                    ErrorMsg = "Only Limit & Market orders supported for INST Trading";
                    return; //Proc. Veriication ,4
                }
                //Validate Entered Scrip Code
                Validate_Message = string.Empty;
                // Every check follows the same pattern: clear Validate_Message, call the
                // validator, which writes into it by ref, and treat any non-empty text as a
                // failure that is shown in ErrorMsg and ends the submit. The clearing before each
                // call stops an earlier message from failing a later check.
                Validations.ValidateScripCode1(Convert.ToString(ScripCode), ref Validate_Message, ref Message_Category);
                if (Validate_Message != string.Empty) //Proc. Verification ,5
                {
                    ErrorMsg = Validate_Message;
                    return;
                }
                //Order/Modification entry : For any segment of exchange (F&O/EQT/CUR), if trader is not opened for that particular segment anyone of the following message should be popup and prevent user from “Proceed / Execute” button 
                //Segment Closed – You are not Authorised for Order entry in segment.
                Validate_Message = string.Empty;
                // This check refuses the order when the trader is not logged in to the segment of
                // this scrip code.
                Validations.ValidateSegLoginForOrders1(Convert.ToString(ScripCode), ref Validate_Message, ref Message_Category, false);  //false is value of isConvert parameter
                if (Validate_Message != string.Empty) //Proc. Verification ,5
                {
                    ErrorMsg = Validate_Message;
                    return;
                }

                //Validate Entered Scrip ID
                Validate_Message = string.Empty;
                Validations.ValidateScripID1(ScripSym, ref Validate_Message, ref Message_Category);
                if (Validate_Message != string.Empty) //Proc. Verification ,5
                {
                    ErrorMsg = Validate_Message;
                    return;
                }
                //Validate ScripCode vs. ScripID
                Validate_Message = string.Empty;
                // This check confirms that the scrip code and the symbol refer to the same
                // instrument, after each has passed its own check above.
                Validations.ValidateScodeVsScripId1(Convert.ToString(ScripCode), ScripSym, ref Validate_Message, ref Message_Category);
                if (Validate_Message != string.Empty) //Proc. Verification ,5
                {
                    ErrorMsg = Validate_Message;
                    return;
                }
                //Validate Buy/Sell Indicator
                Validate_Message = string.Empty;
                Validations.ValidateBuySellField1(_buysell, ref Validate_Message, ref Message_Category);
                if (Validate_Message != string.Empty) //Proc. Verification ,5
                {
                    ErrorMsg = Validate_Message;
                    return;
                }
                //Validate User Entered Quantity
                Validate_Message = string.Empty;
                Validations.ValidateQuantity1(Convert.ToString(ScripCode), _quantity, ref Validate_Message, ref Message_Category);
                if (Validate_Message != string.Empty) //Proc. Verification ,5
                {
                    ErrorMsg = Validate_Message;
                    return;
                }

                //Validate Additinonal Order Quantity
                Validate_Message = string.Empty;
                // The reveal and total quantity are checked together with the "K" order type,
                // before the reveal quantity gets its own check on the next call.
                Validations.VaildateQtyAdditional(Convert.ToString(ScripCode), _RevealQuantity, _quantity, ClientSpread, ref Validate_Message, ref Message_Category);
                if (Validate_Message != string.Empty) //Proc. Verification ,5
                {
                    ErrorMsg = Validate_Message;
                    return;
                }

                //Validate Reveal Quanity
                Validate_Message = string.Empty;
                Validations.VaildateRevealQuantity1(Convert.ToString(ScripCode), _RevealQuantity, _quantity, ref Validate_Message, ref Message_Category);
                if (Validate_Message != string.Empty) //Proc. Verification ,5
                {
                    ErrorMsg = Validate_Message;
                    return;
                }
                //Validate User Entered Price
                Validate_Message = string.Empty;
                Validations.ValidatePrice1(Convert.ToString(ScripCode), rate, ref Validate_Message, ref Message_Category, 'R');
                if (Validate_Message != string.Empty) //Proc. Verification ,5
                {
                    ErrorMsg = Validate_Message;
                    return;
                }
                //Validate Client ID
                Validate_Message = string.Empty;
                // The client checks run in this order: first the id on its own, then the client
                // type against the id, then the business rules for that pairing.
                Validations.ValidateClientID1(_pan, ref Validate_Message, ref Message_Category);
                if (Validate_Message != string.Empty) //Proc. Verification ,5
                {
                    ErrorMsg = Validate_Message;
                    return;
                }

                Validate_Message = string.Empty;
                Validations.ValidateClientType1(_clienttype, _pan, ref Validate_Message, ref Message_Category);
                if (Validate_Message != string.Empty) //Proc. Verification ,7
                {
                    ErrorMsg = Validate_Message;
                    return;
                }
                Validate_Message = string.Empty;
                Validations.ValidateClientTypeVsClientIDBusiness(_pan, _clienttype, ref Validate_Message, ref Message_Category);
                if (Validate_Message != string.Empty)
                {
                    ErrorMsg = Validate_Message;
                    return;
                }
                Validate_Message = string.Empty;
                // _clienttype and _cpcode are passed by ref, so this call can change them, and the
                // changed values are what ModelCreation receives. The "NOE" argument names the
                // screen for the validator.
                bool isCPCodeRationalized = Validations.ValidateCPCode1(Convert.ToString(ScripCode), ref _clienttype, ClientSpread, ref _cpcode, ref Validate_Message, ref Message_Category, "NOE");
                if (Validate_Message != string.Empty) //Proc. Verification ,8
                {
                    // A message beginning "With rationalisation" is never shown as an error. If
                    // the validator reports the CP code as rationalised, submission continues;
                    // otherwise it stops quietly with ErrorMsg cleared. Any other message is an
                    // ordinary failure.
                    if (Validate_Message.StartsWith("With rationalisation"))
                    {
                        if (isCPCodeRationalized)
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
                Validations.ValidateRetention1(ClientSpread, _retention, ref Validate_Message, ref Message_Category, 'N');
                if (Validate_Message != string.Empty) //Proc. Verification ,9   
                {
                    ErrorMsg = Validate_Message;
                    return;
                }
                Validate_Message = string.Empty;
                Validations.ValidateOrderType1(ClientSpread, ref Validate_Message, ref Message_Category);
                if (Validate_Message != string.Empty) //Proc. Verification ,10
                {
                    ErrorMsg = Validate_Message;
                    return;
                }
                OrdModel.ScreenId = 6;

                // This call copies every collected value into OrdModel by ref, with ILL and SLBM
                // both false. The checks that follow take their segment, scrip code and quantities
                // from this model.
                CommonFunctions.ModelCreation(Convert.ToString(ScripCode), ScripSym, _symbology, _buysell, _quantity, _RevealQuantity, _rate, _triggerprice, _clienttype, _pan, ClientSpread, _retention, _cpcode, booILL, booSLBM, _brokeragetype, sModeType, ref OrdModel);
                // Convert.ToInt32 turns a null quantity into 0, but text that is not numeric
                // throws. That exception goes to the catch block, which logs it and shows no
                // message.
                OrdModel.PendingDisplayQuantity = Convert.ToInt32(_quantity);


                Validate_Message = string.Empty;
                ErrorMsg = string.Empty;
                // Only the "WARNING" category leads to a prompt, where answering No cancels the
                // submit. A message in any other category lets submission carry on without being
                // shown.
                Validations.ValidateClientTypeBussinessValidation(Convert.ToString(ScripCode), _pan, _clienttype, ref Validate_Message, ref Message_Category);
                if (Validate_Message != string.Empty) //Proc. Verification ,8
                {
                    if (Message_Category == "WARNING")
                    {
                        Validate_Message = Validate_Message + " \n" + "Do you wish to continue?";
                        MessageBoxResult resp_2 = MessageBox.Show(Validate_Message, "Warning Message", MessageBoxButton.YesNo, MessageBoxImage.Warning);
                        if (MessageBoxResult.No == resp_2)
                        {
                            return;
                        }
                    }
                }
                Validate_Message = string.Empty;
                // Entitlement is checked against the built model under the "NORMALOE" context. A
                // refusal shows the validator's text in ErrorMsg and stops the submit.
                bool IsEntitled = Validations.TraderEntitlementValidations(OrdModel, ref Validate_Message, "NORMALOE");
                if (!IsEntitled)// CoreSwitchingReq Procedure Verification Point 86
                {
                    ErrorMsg = Validate_Message;
                    return;
                }
                // The ASM/GSM check applies only to Equity orders. When it fails the method
                // returns without setting ErrorMsg, so anything the user sees must come from the
                // validator itself.
                if (OrdModel?.Segment == ScripSegment.Equity.ToString())
                {
                    bool isvalidated = Validations.ValidateASMGSM1(OrdModel.ScripCode, OrdModel.Segment, OTMOrderScreen.NOE.ToString(), ref Message_Category);
                    if (!isvalidated)
                    {
                        return;
                    }

                }
                bool dlg_response = false;
                // When this returns false, the category decides what happens. "ORDER WARNING" asks
                // the user to confirm, and No cancels; any other category shows an error box and
                // always stops the submit.
                dlg_response = Validations.OrderSettingValidationForQtyAndValue(OrdModel, ref Validate_Message, ref Message_Category);
                if (dlg_response == false)
                {
                    if (Message_Category == "ORDER WARNING")
                    {
                        Validate_Message = Validate_Message + "\nDo you wish to continue?";
                        MessageBoxResult dlg = MessageBox.Show(Validate_Message, "WARNING", MessageBoxButton.YesNo, MessageBoxImage.Question);
                        if (MessageBoxResult.No == dlg)
                        {
                            return;
                        }
                    }
                    else
                    {
                        MessageBox.Show(Validate_Message, "ERROR", MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                }
                dlg_response = false;
                Validate_Message = string.Empty;
                // The per-client limit check handles its warnings and errors in the same way as
                // the quantity-and-value check above.
                dlg_response = Validations.OrderSettingValidationForShirtClientLimit(OrdModel, ref Validate_Message, ref Message_Category);
                if (!dlg_response)
                {
                    if (Message_Category == "ORDER WARNING")
                    {
                        Validate_Message = Validate_Message + "\nDo you wish to continue?";
                        MessageBoxResult dlg = MessageBox.Show(Validate_Message, "WARNING", MessageBoxButton.YesNo, MessageBoxImage.Question);
                        if (MessageBoxResult.No == dlg)
                        {
                            return;
                        }
                    }
                    else
                    {
                        MessageBox.Show(Validate_Message, "ERROR", MessageBoxButton.OK, MessageBoxImage.Error);
                        return;
                    }
                }
                Validate_Message = string.Empty;
                // Message_Category still holds whatever the last limit check left in it. The
                // trade-to-trade notice and its Yes/No prompt appear only when that category is
                // "ORDER WARNING" or empty; any other category skips the notice and goes straight
                // to the position check.
                Validate_Message = "Please note that the Block Deals would be settled on\n'Trade to Trade' basis";
                if (Message_Category == "ORDER WARNING" || Message_Category == "")
                {
                    Validate_Message = Validate_Message + "\nDo you wish to continue?";
                    MessageBoxResult resp_2 = MessageBox.Show(Validate_Message, "Warning", MessageBoxButton.YesNo, MessageBoxImage.Question);
                    if (MessageBoxResult.No == resp_2)
                    {
                        return;
                    }
                }
                // The order is sent only when the net-position check returns true. It goes through
                // an OrderRequestProcessor set up with AddOrder, and the model's ReplyText is then
                // shown in ErrorMsg.
                bool results = NetPositionValidation(OrdModel);
                if (results)
                {
                    OrderRequestProcessor orderRequestProcessor = new OrderRequestProcessor(new AddOrder());
                    orderRequestProcessor.ProcessRequest(OrdModel);
                    ErrorMsg = OrdModel.ReplyText;
                    // After a send, the market protection value is reloaded from the shared
                    // order-details instance.
                    MktPT = UtilityOrderDetails.GETInstance.MktProtection;
                }
                else
                    return;
            }
            catch (Exception ex)
            {
                // Any exception from a validator, from conversion or from the send is logged here,
                // and no dialog is shown.
                Common.ExceptionUtility.LogError(ex);
            }
        }


        //For Handling Escape key and closing the opened Windows
        public static void CloseWindowsOnEscape_Click(Object e)
        {
            // The static mWindow is pointed at the first open NormalOrderEntry window found in the
            // application's window list.
            mWindow = Application.Current.Windows.OfType<CommonFrontEnd.View.Order.NormalOrderEntry>().FirstOrDefault<CommonFrontEnd.View.Order.NormalOrderEntry>();
            // The window's position is saved before it is hidden. The owner window is then
            // re-enabled and activated so that input returns to it.
            CommonFunctions.SetWindowsLocation(mWindow);
            if (mWindow.Owner != null)
            {
                mWindow.Owner.IsEnabled = true;
                mWindow.Owner.Focus();
                mWindow.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(mWindow?.Name);
            // The window is hidden, not closed, and its name is first removed from the shared
            // window dictionary. Focus then goes back to the main window.
            mWindow?.Hide();
            MainWindowVM.FocusOnMainWindow();
        }
        private void PopulatingShortClientID_SegmentWise(Object e)
        {
            if (e != null)
            {
                ComboBox cb = new ComboBox();
                cb = e as ComboBox;
            }
        }
        private void AssignClientTypeFromGlobal()
        {
            // The NSE default applies to Equity orders with the BOW box checked and to every
            // NEquity order. It takes effect only when ShortClientIDNseCheck equals "True"
            // exactly, since the comparison is a string compare against Boolean.TrueString.
            bool useNseDefault = (chkBOWOrder == true && ScripSelectedSegment == ScripSegment.Equity.ToString()) || ScripSelectedSegment == ScripSegment.NEquity.ToString();
            {
                if (useNseDefault && ShortClientIDNseCheck == Boolean.TrueString)
                {
                    // Under the NSE default, an OWN setting stays OWN and every other value
                    // becomes CLIENT.
                    if (UtilityOrderDetails.GETInstance.NseClientType == ClientTypes.CLIENT.ToString())
                    {
                        clienttypeselected = ClientTypes.CLIENT.ToString();
                    }
                    else if (UtilityOrderDetails.GETInstance.NseClientType == ClientTypes.OWN.ToString())
                    {
                        clienttypeselected = ClientTypes.OWN.ToString();
                    }
                    else
                    {
                        clienttypeselected = ClientTypes.CLIENT.ToString();
                    }
                }
                else
                {
                    // When the NSE default does not apply, each segment reads its own global
                    // client type, but only if that segment's check flag is "True"; otherwise the
                    // result is CLIENT. An Equity order with the BOW box checked but the NSE flag
                    // not "True" still reaches this Equity branch, while an NEquity order in that
                    // case reaches the final else and gets CLIENT.
                    if (ScripSelectedSegment == ScripSegment.Equity.ToString())
                    {
                        if (ShortClientIDEquityCheck == Boolean.TrueString)
                        {
                            // In Equity, INST and SPLCLI both become CLIENT, so the result is only
                            // ever CLIENT or OWN. For example, EQClientType "INST" gives "CLIENT".
                            if (UtilityOrderDetails.GETInstance.EQClientType == ClientTypes.CLIENT.ToString())
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.EQClientType == ClientTypes.INST.ToString())
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.EQClientType == ClientTypes.OWN.ToString())
                            {
                                clienttypeselected = ClientTypes.OWN.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.EQClientType == ClientTypes.SPLCLI.ToString())
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                            else
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                        }
                        else
                        {
                            clienttypeselected = ClientTypes.CLIENT.ToString();
                        }
                    }
                    else if (ScripSelectedSegment == ScripSegment.Derivative.ToString())
                    {
                        if (ShortClientIDDerCheck == Boolean.TrueString)
                        {
                            // In Derivative, all four types are kept as they are. For example,
                            // DERClientType "INST" gives "INST", and an unknown value gives
                            // CLIENT.
                            if (UtilityOrderDetails.GETInstance.DERClientType == ClientTypes.CLIENT.ToString())
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.DERClientType == ClientTypes.INST.ToString())
                            {
                                clienttypeselected = ClientTypes.INST.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.DERClientType == ClientTypes.OWN.ToString())
                            {
                                clienttypeselected = ClientTypes.OWN.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.DERClientType == ClientTypes.SPLCLI.ToString())
                            {
                                clienttypeselected = ClientTypes.SPLCLI.ToString();
                            }
                            else
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                        }
                        else
                        {
                            clienttypeselected = ClientTypes.CLIENT.ToString();
                        }
                    }
                    else if (ScripSelectedSegment == ScripSegment.Currency.ToString())
                    {
                        if (ShortClientIDCurCheck == Boolean.TrueString)
                        {
                            // Currency keeps all four client types in the same way as Derivative.
                            if (UtilityOrderDetails.GETInstance.CURClientType == ClientTypes.CLIENT.ToString())
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.CURClientType == ClientTypes.INST.ToString())
                            {
                                clienttypeselected = ClientTypes.INST.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.CURClientType == ClientTypes.OWN.ToString())
                            {
                                clienttypeselected = ClientTypes.OWN.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.CURClientType == ClientTypes.SPLCLI.ToString())
                            {
                                clienttypeselected = ClientTypes.SPLCLI.ToString();
                            }
                            else
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                        }
                        else
                        {
                            clienttypeselected = ClientTypes.CLIENT.ToString();
                        }
                    }
                    else if (ScripSelectedSegment == ScripSegment.Debt.ToString())
                    {
                        if (ShortClientIDDebtCheck == Boolean.TrueString)
                        {
                            // Debt follows the same mapping as Equity: INST and SPLCLI become
                            // CLIENT.
                            if (UtilityOrderDetails.GETInstance.DEBTClientType == ClientTypes.CLIENT.ToString())
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.DEBTClientType == ClientTypes.INST.ToString())
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.DEBTClientType == ClientTypes.OWN.ToString())
                            {
                                clienttypeselected = ClientTypes.OWN.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.DEBTClientType == ClientTypes.SPLCLI.ToString())
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                            else
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                        }
                        else
                        {
                            clienttypeselected = ClientTypes.CLIENT.ToString();
                        }
                    }
                    else if (ScripSelectedSegment == ScripSegment.Commodity.ToString())
                    {
                        if (ShortClientIDCommCheck == Boolean.TrueString)
                        {
                            // Commodity keeps INST and SPLCLI as they are.
                            if (UtilityOrderDetails.GETInstance.COMClientType == ClientTypes.CLIENT.ToString())
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.COMClientType == ClientTypes.INST.ToString())
                            {
                                clienttypeselected = ClientTypes.INST.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.COMClientType == ClientTypes.OWN.ToString())
                            {
                                clienttypeselected = ClientTypes.OWN.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.COMClientType == ClientTypes.SPLCLI.ToString())
                            {
                                clienttypeselected = ClientTypes.SPLCLI.ToString();
                            }
                            else
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                        }
                        else
                        {
                            clienttypeselected = ClientTypes.CLIENT.ToString();
                        }
                    }
                    else if (ScripSelectedSegment == ScripSegment.EGR.ToString())
                    {
                        if (ShortClientIDEgrCheck == Boolean.TrueString)
                        {
                            // EGR keeps INST and SPLCLI as they are.
                            if (UtilityOrderDetails.GETInstance.EgrClientType == ClientTypes.CLIENT.ToString())
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.EgrClientType == ClientTypes.INST.ToString())
                            {
                                clienttypeselected = ClientTypes.INST.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.EgrClientType == ClientTypes.OWN.ToString())
                            {
                                clienttypeselected = ClientTypes.OWN.ToString();
                            }
                            else if (UtilityOrderDetails.GETInstance.EgrClientType == ClientTypes.SPLCLI.ToString())
                            {
                                clienttypeselected = ClientTypes.SPLCLI.ToString();
                            }
                            else
                            {
                                clienttypeselected = ClientTypes.CLIENT.ToString();
                            }
                        }
                        else
                        {
                            clienttypeselected = ClientTypes.CLIENT.ToString();
                        }
                    }
                    else
                    {
                        // A segment not matched above, NEquity included, always gets CLIENT.
                        clienttypeselected = ClientTypes.CLIENT.ToString();
                    }
                }
            }
        }
        /// <summary>
        /// Clears the client name, the participant code and the error text when the client type
        /// stored in the client master differs from clienttypeselected. The lookup reads the
        /// ShortClientSelectedText property, and nothing happens when that property is empty or no
        /// client matches.
        /// </summary>
        private void clearMessage(string shortClientSelectedText)
        {
            if (!String.IsNullOrEmpty(ShortClientSelectedText))
            {
                // This is a linear scan over the client master dictionary, returning the first
                // entry whose ShortClientId matches. With no match FirstOrDefault yields a default
                // pair whose key is null, which the check below treats as not found.
                String checkkey = SharedMemories.MasterSharedMemory.objClientMasterDict.FirstOrDefault(x => x.Value.ShortClientId == ShortClientSelectedText).Key;

                string ClientType = string.Empty;
                if (checkkey != null)
                {
                    if (SharedMemories.MasterSharedMemory.objClientMasterDict.ContainsKey(checkkey))
                        ClientType = SharedMemories.MasterSharedMemory.objClientMasterDict[checkkey].ClientType;

                    if (ClientType != clienttypeselected)
                    {
                        ClientName = string.Empty;
                        txtParticipantCode = string.Empty;
                        ErrorMsg = string.Empty;
                    }
                }
            }

        }
    }
}
