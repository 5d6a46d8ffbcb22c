/*
 * Checks a new order typed into the order entry form and, if every check on its path passes, sends
 * it as an add-order request. ExecuteOrder reads the form's bound properties, works out the
 * segment, client type, client ID, participant code, scrip code and scrip ID, and then runs a long
 * chain of checks. The chain uses the errorMessage and messageCategory fields as scratch space and
 * stops at the first failure, either by copying the message into ErrorMsg or by showing a message
 * box. A passing order is built into an OrderModel by ModelCreation and handed to
 * OrderRequestProcessor, with BOW orders taking a separate send path. Exceptions are only logged.
 */
using 슥;
using SocketConnection;
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Automation;
using System.Windows.Automation.Peers;
using BroadcastReceiver;
using BroadcastMaster;
using CommonFrontEnd.Model;
using CommonFrontEnd.Global;
using CommonFrontEnd.Common;
using CommonFrontEnd.View;
using System.Windows.Controls.Primitives;
using Utilities;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Order;
using BroadcastHelper;
namespace CommonFrontEnd.ViewModel.Order
{
    internal partial class OrderEntryVM : CommonFrontEnd.ViewModel.BaseViewModel
    {
        /// <summary>
        /// Handles order submission from the form. The outcome reaches the user through ErrorMsg,
        /// message boxes or the reply text; nothing is returned.
        /// </summary>
        private void ExecuteOrder()
        {
            // Starts a fresh model on each call. IsBOWOrder starts false and is set further down,
            // so every later BOW branch reads this one flag.
            CommonFrontEnd.Model.Order.OrderModel objOrderModel = new CommonFrontEnd.Model.Order.OrderModel();
            ErrorMsg = string.Empty;
            // Moves focus to the cancel button before anything else runs. The null-conditional
            // calls skip this when there is no window or button.
            orderEntryWindow?.btnCancel?.Focus();
            try
            {
                long doscode;
                errorMessage = string.Empty;
                messageCategory = string.Empty;
                bool falseFlag = false;
                bool trueFlag = true;
                string ordType = LangMgr.GetInstance.objOrderType();
                // The mode string is the name of Modes.A. It is later passed both to the price
                // check and to ModelCreation.
                string mode = CommonFrontEnd.Common.Enumerations.Order.Modes.A.ToString();
                doscode = 0;
                // Placeholder scrip ID. It is replaced only when the segment matches one of the
                // six segment names tested below. For any other segment this label text reaches
                // ValidateScripID1, and doscode stays 0.
                string scripId = Application.Current.Resources["_OrdTrdLabel"].ToString();
                // The form strings are trimmed at both ends. A null property stays null because of
                // the null-conditional.
                string scrip = ScripSelectedSegment?.TrimStart().TrimEnd();
                string buysell = BuySellInd;
                string qty = this.qty?.TrimStart().TrimEnd();
                string revQty = this.revQty?.TrimStart().TrimEnd();
                string rate = this.rate?.TrimStart().TrimEnd();
                string trgprice = trgPrice?.TrimStart().TrimEnd();
                string mktpt = MktPT;

                // For an Equity order, the instruction-order check must pass first; a failed check
                // returns without setting ErrorMsg. Ticking the BOW box turns the segment into
                // NEquity for now and marks the model as BOW.
                if (scrip == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString())
                {
                    if (!ValidateInstOrder()) return;
                    if (chkBOWOrder)
                    {
                        scrip = CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString();
                        objOrderModel.IsBOWOrder = true;
                    }
                }
                // Here the client type is worked out from the segment as it now stands, which may
                // be the temporary NEquity, together with the short client text.
                string clientType = GetClientType(scrip, ShortClientSelectedText);
                // For a BOW order that came from the Equity path, the client type is worked out
                // again from the BOW client text while scrip is still NEquity. Only then is scrip
                // set back to Equity. From here on the order is handled as Equity with IsBOWOrder
                // true.
                if (objOrderModel.IsBOWOrder)
                {
                    clientType = GetClientType(scrip, BOWShortClientSelectedText);
                    scrip = CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString();
                }
                // A segment chosen as NEquity on the form also marks the order as BOW. On this
                // path the client type already came from ShortClientSelectedText, and scrip stays
                // NEquity.
                if (scrip == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString())
                {
                    objOrderModel.IsBOWOrder = true;
                }
                // ClientID rules: a BOW order uses the BOW client text. CLIENT, INST and SPLCLI
                // use ClientName, or the trimmed, upper-cased short client text when ClientName is
                // null or empty. OWN uses the literal "OWN". Any other client type leaves the ID
                // empty for ValidateClientID1 to reject.
                string ClientID = string.Empty;
                if (objOrderModel.IsBOWOrder)
                    ClientID = BOWShortClientSelectedText;
                else if (clientType == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.CLIENT.ToString() ||
                             clientType == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString() ||
                             clientType == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.SPLCLI.ToString())
                {
                    ClientID = string.IsNullOrEmpty(ClientName) ? ShortClientSelectedText?.TrimStart().TrimEnd().ToUpper() : ClientName;
                }
                else if (clientType == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString())
                {
                    ClientID = CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString();
                }
                // The participant code is sent only in two cases. In currency, commodity and
                // derivative, it goes only for INST or SPLCLI clients. In equity, debt, EGR and
                // NEquity, it goes for every client type except OWN. In every other case cpcode
                // stays empty.
                string retType = RetTypeSelected?.TrimStart().TrimEnd();
                string cpcode = string.Empty;
                if ((scrip == LangMgr.GetInstance.objScrCurrency() || scrip == LangMgr.GetInstance.objScrCommodity() || scrip == LangMgr.GetInstance.objScrDerivative())
                    && (clientType == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.INST.ToString() || clientType == CommonFrontEnd.Common.Enumerations.Order.ClientTypes.SPLCLI.ToString()))
                {
                    cpcode = txtParticipantCode;
                }
                else if ((scrip == LangMgr.GetInstance.objScrEquity() || scrip == LangMgr.GetInstance.objScrDebt() ||
                              scrip == LangMgr.GetInstance.objScrEGR() || scrip == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString())
                              && clientType != CommonFrontEnd.Common.Enumerations.Order.ClientTypes.OWN.ToString())
                {
                    cpcode = txtParticipantCode;
                }
                // Cash-type segments take their code and symbol from ScripSelectedCode and
                // ScripSymSelected. Derivative, currency and commodity take them from
                // ScripCodeSelected and ScripIDSelected.
                if (scrip == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Equity.ToString() ||
                    scrip == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Debt.ToString() ||
                    scrip == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.EGR.ToString() ||
                    scrip == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString())
                {
                    doscode = ScripSelectedCode;
                    scripId = ScripSymSelected?.TrimStart().TrimEnd();
                }
                else if (scrip == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Derivative.ToString() ||
                         scrip == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Currency.ToString() ||
                         scrip == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.Commodity.ToString())
                {
                    doscode = ScripCodeSelected;
                    scripId = ScripIDSelected?.TrimStart().TrimEnd();
                }
                // BOW orders must pass the BOW login-status check before the common checks. When
                // CheckBOWLoggedinStatus returns true, the slBOWLogin message is shown and the
                // order stops.
                if (objOrderModel.IsBOWOrder)
                {
                    errorMessage = string.Empty;
                    if (CommonFrontEnd.Common.Validations.CheckBOWLoggedinStatus())
                    {
                        errorMessage = Application.Current.Resources["slBOWLogin"].ToString();
                    }

                    if (errorMessage != string.Empty)
                    {
                        ErrorMsg = errorMessage;
                        return;
                    }
                }
                // Every check below follows the same pattern: clear errorMessage, call the check, and stop
                // on any non-empty errorMessage. The order of the checks sets which error the user sees
                // first.
                errorMessage = string.Empty;
                // The scrip code is checked first, as text. A doscode left at 0 is passed as "0".
                CommonFrontEnd.Common.Validations.ValidateScripCode1(Convert.ToString(doscode), ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                errorMessage = string.Empty;
                // The segment-login check also gets the BOW flag, so BOW and regular orders can be
                // checked against different logins.
                CommonFrontEnd.Common.Validations.ValidateSegLoginForOrders1(Convert.ToString(doscode), ref errorMessage, ref messageCategory, objOrderModel.IsBOWOrder);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                errorMessage = string.Empty;
                CommonFrontEnd.Common.Validations.ValidateScripID1(scripId, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                errorMessage = string.Empty;
                CommonFrontEnd.Common.Validations.ValidateScodeVsScripId1(Convert.ToString(doscode), scripId, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                errorMessage = string.Empty;
                CommonFrontEnd.Common.Validations.ValidateBuySellField1(buysell, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                errorMessage = string.Empty;
                // The quantity is still the raw trimmed text at this point. It is parsed to a
                // number only later, in the split-order and model steps.
                CommonFrontEnd.Common.Validations.ValidateQuantity1(Convert.ToString(doscode), qty, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                errorMessage = string.Empty;
                // Checks the reveal and full quantities together against the order type. The
                // reveal-quantity check that follows looks at the same pair again.
                CommonFrontEnd.Common.Validations.VaildateQtyAdditional(Convert.ToString(doscode), revQty, qty, ordType, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                errorMessage = string.Empty;
                CommonFrontEnd.Common.Validations.VaildateRevealQuantity1(Convert.ToString(doscode), revQty, qty, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                // Scrips whose master record has a statergyID other than -1 must also pass an
                // order-type check for strategy scrips. Any exception from this lookup by doscode
                // goes to the catch at the end, which only logs it.
                if(CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[doscode].statergyID != -1){
                    errorMessage = string.Empty;
                    CommonFrontEnd.Common.Validations.ValidateOrderTypeforStatergy(LangMgr.GetInstance.objOrderType(), ref errorMessage, ref messageCategory);
                    if (errorMessage != string.Empty)
                    {
                        ErrorMsg = errorMessage;
                        return;
                    }
                }
                errorMessage = string.Empty;
                // This check can also just warn. A business-error category asks Yes/No, and Yes
                // carries on. Any other category that sets errorMessage falls through silently, without
                // setting ErrorMsg or returning.
                ErrorMsg = string.Empty;
                CommonFrontEnd.Common.Validations.ValidateClientTypeBussinessValidation(Convert.ToString(doscode), clientType, ClientID, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    // When the user answers No, the method returns with ErrorMsg left empty, so
                    // the form shows no message.
                    if (messageCategory == LangMgr.GetInstance.objBusinessError())
                    {
                        errorMessage += Application.Current.Resources["slContinue"].ToString();
                        System.Windows.MessageBoxResult result1 = System.Windows.MessageBox.Show(errorMessage, Application.Current.Resources["MesErrCap"].ToString(), System.Windows.MessageBoxButton.YesNo, MessageBoxImage.Exclamation);
                        if (System.Windows.MessageBoxResult.No == result1)
                        {
                            return;
                        }
                    }
                }
                errorMessage = string.Empty;
                // The market protection value is checked as the raw MktPT text. MktPT is refreshed
                // from the global order details after a request is sent.
                CommonFrontEnd.Common.Validations.ValidateMarketProtectionPercentageUI(Convert.ToString(doscode), mktpt, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                errorMessage = string.Empty;
                // BOW orders check the ID taken from the BOW client text against the BOW client
                // rules. Every other order goes through the regular client-ID check.
                if (objOrderModel.IsBOWOrder)
                {
                    CommonFrontEnd.Common.Validations.ValidateBOWClientId(ClientID, ref errorMessage, ref messageCategory);
                    if (errorMessage != string.Empty)
                    {
                        ErrorMsg = errorMessage;
                        return;
                    }
                }
                else
                {
                    CommonFrontEnd.Common.Validations.ValidateClientID1(ClientID, ref errorMessage, ref messageCategory);
                    if (errorMessage != string.Empty)
                    {
                        ErrorMsg = errorMessage;
                        return;
                    }
                }
                errorMessage = string.Empty;
                // These next two checks test the client type and client ID against each other, in
                // both directions of the pair.
                CommonFrontEnd.Common.Validations.ValidateClientType1(clientType, ClientID, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                errorMessage = string.Empty;
                CommonFrontEnd.Common.Validations.ValidateClientTypeVsClientIDBusiness(ClientID, clientType, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                errorMessage = string.Empty;
                // clientType and cpcode are passed by ref, so this call can change both before
                // ModelCreation uses them.
                bool isCpCodeValid = CommonFrontEnd.Common.Validations.ValidateCPCode1(Convert.ToString(doscode), ref clientType, LangMgr.GetInstance.objOrderType(), ref cpcode, ref errorMessage, ref messageCategory, LangMgr.GetInstance.objCPIsCompulsory());
                if (errorMessage != string.Empty)
                {
                    // A message starting with the institution-not-available text is never shown.
                    // If isCpCodeValid is true the order goes on. If it is false the order stops
                    // silently. Any other message is shown and stops the order.
                    if (errorMessage.StartsWith(LangMgr.GetInstance.objInstNotAvailable()))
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
                        ErrorMsg = errorMessage;
                        return;
                    }
                }
                errorMessage = string.Empty;
                // For NEquity, the segment name goes into errorMessage before the retention check as an
                // input. This is why errorMessage is not empty here going in; the check is expected to clear
                // it or replace it with an error.
                if (scrip == CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString())
                    errorMessage = CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString();
                // The 'N' argument is passed as given. The order type is read again from LangMgr
                // instead of using the ordType local.
                CommonFrontEnd.Common.Validations.ValidateRetention1(LangMgr.GetInstance.objOrderType(), retType, ref errorMessage, ref messageCategory, 'N');
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                errorMessage = string.Empty;
                CommonFrontEnd.Common.Validations.ValidateOrderType1(LangMgr.GetInstance.objOrderType(), ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                errorMessage = string.Empty;
                // The price check gets the segment, side, mode "A", the rate text and the order
                // type. This is the last check shared by every order before the split-order block.
                CommonFrontEnd.Common.Validations.ValidatePriceAdditionalMarketpicture(Convert.ToString(doscode), scrip, buysell, mode, rate, ordType, ref errorMessage, ref messageCategory);
                if (errorMessage != string.Empty)
                {
                    ErrorMsg = errorMessage;
                    return;
                }
                // Split orders must match the instruction chosen in splitInstructionId. The indexer throws if that
                // split ID is not in InstructionMemory.
                if (chkSplitOrder)
                {
                    // Finds the first broadcast scrip entry whose ScripCode_l equals doscode and
                    // falls back to an empty ScripDetails when none matches. After the memory
                    // refresh, the first best-five entry supplies primBuy and primSell.
                    BroadcastReceiver.ScripDetails objScripDetails = (BroadcastMasterMemory.objScripDetailsConDict.Where(p => p.Value.ScripCode_l == doscode).Select(q => q.Value)).FirstOrDefault() ?? new BroadcastReceiver.ScripDetails();
                    BroadcastReceiver.ScripDetails obj = CommonFrontEnd.ViewModel.MainWindowVM.UpdateScripDataFromMemory(objScripDetails);
                    double primBuy = 0;
                    double primSell = 0;
                    primBuy = obj.listBestFive[0].BuyRateL;
                    primSell = obj.listBestFive[0].SellRateL;

                    // The split ID and the instruction-order flag are set on the model before
                    // ModelCreation receives it by ref.
                    objOrderModel.SplitID = splitInstructionId;
                    objOrderModel.isInstOrder = true;
                    errorMessage = string.Empty;
                    if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[objOrderModel.SplitID].BuyOrSell != buysell)
                    {
                        errorMessage = Application.Current.Resources["slWrongBuySell"].ToString();
                        if (errorMessage != string.Empty)
                        {
                            ErrorMsg = errorMessage;
                            return;
                        }
                    }

                    // This block runs when the instruction's BuyOrSell is not objBuyMktPro and the
                    // instruction is an LTP-conditioned Limit. The condition price and the best
                    // sell rate are both divided by 100. For example, ConditionPriceSort 10050
                    // gives 100.50 and primSell 10100 gives 101. Because 100.50 is below 101, the
                    // confirmation box appears and OK stops the order.
                    if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[objOrderModel.SplitID].BuyOrSell != LangMgr.GetInstance.objBuyMktPro() && chkSplitOrder &&
                       CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[objOrderModel.SplitID].PriceCondition == CommonFrontEnd.Common.Enumerations.Order.ShareMemory.PriceCondition.LTP &&
                       CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[objOrderModel.SplitID].InstructionType == CommonFrontEnd.Common.Enumerations.OrderPriceType.Limit)
                    {

                        decimal LtpCond = Convert.ToDecimal(CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[objOrderModel.SplitID].ConditionPriceSort) / 100;
                        if (primSell > 0)
                        {
                            // The sell rate is formatted through the LTPConfLevel resource and
                            // parsed back with Convert.ToDecimal. The formatted text must
                            // therefore parse as a decimal in the current culture, or the
                            // exception is logged by the catch.
                            string ltp = (string.Format(Application.Current.Resources["LTPConfLevel"].ToString(), (Convert.ToDouble(primSell) / 100)));
                            if (LtpCond < Convert.ToDecimal(ltp))
                            {

                                string Msg = Application.Current.Resources["LTPConfirmationMsg"].ToString();
                                System.Windows.MessageBoxResult result = System.Windows.MessageBox.Show(Msg, Application.Current.Resources["LTPCnfCap"].ToString(), System.Windows.MessageBoxButton.OK, MessageBoxImage.Hand);
                                if (result == MessageBoxResult.OK)
                                {
                                    return;
                                }
                            }
                        }
                        else
                        {

                            // When there is no positive best sell rate, the confirmation box
                            // always appears, and OK stops the order.
                            string Msg = Application.Current.Resources["LTPConfirmationMsg"].ToString();
                            System.Windows.MessageBoxResult result = System.Windows.MessageBox.Show(Msg, Application.Current.Resources["LTPCnfCap"].ToString(), System.Windows.MessageBoxButton.OK, MessageBoxImage.Hand);
                            if (result == MessageBoxResult.OK)
                            {
                                return;
                            }
                        }
                    }
                    // This is the mirror check against the best buy rate, and it runs unless
                    // BuyOrSell equals objSellMktPro. When BuyOrSell matches neither value, both
                    // checks run, the sell side first. For example, LtpCond 102 against primBuy
                    // 10100, which gives 101, is above that rate and stops the order.
                    if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[objOrderModel.SplitID].BuyOrSell != LangMgr.GetInstance.objSellMktPro() && chkSplitOrder &&
                      CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[objOrderModel.SplitID].PriceCondition == CommonFrontEnd.Common.Enumerations.Order.ShareMemory.PriceCondition.LTP &&
                      CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[objOrderModel.SplitID].InstructionType == CommonFrontEnd.Common.Enumerations.OrderPriceType.Limit)
                    {

                        decimal LtpCond = Convert.ToDecimal(CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[objOrderModel.SplitID].ConditionPriceSort) / 100;
                        if (primBuy > 0)
                        {
                            string ltp = (string.Format(Application.Current.Resources["LTPConfLevel"].ToString(), (Convert.ToDouble(primBuy) / 100)));
                            if (LtpCond > Convert.ToDecimal(ltp))
                            {

                                string Msg = Application.Current.Resources["LTPConfirmationMsg"].ToString();
                                System.Windows.MessageBoxResult result = System.Windows.MessageBox.Show(Msg, Application.Current.Resources["LTPCnfCap"].ToString(), System.Windows.MessageBoxButton.OK, MessageBoxImage.Hand);
                                if (result == MessageBoxResult.OK)
                                {
                                    return;
                                }
                            }
                        }
                        else
                        {

                            // When there is no positive best buy rate, the confirmation box always
                            // appears for this side.
                            string Msg = Application.Current.Resources["LTPConfirmationMsg"].ToString();
                            System.Windows.MessageBoxResult result = System.Windows.MessageBox.Show(Msg, Application.Current.Resources["LTPCnfCap"].ToString(), System.Windows.MessageBoxButton.OK, MessageBoxImage.Hand);
                            if (result == MessageBoxResult.OK)
                            {
                                return;
                            }
                        }
                    }
                    // The split quantity is parsed as Int64 and capped at 999999999. For example,
                    // "1000000000" is rejected with slWrongQty. Text that does not parse throws,
                    // and the catch logs it.
                    if (Convert.ToInt64(qty) > 999999999)
                    {
                        errorMessage = Application.Current.Resources["slWrongQty"].ToString();
                        if (errorMessage != string.Empty)
                        {
                            ErrorMsg = errorMessage;
                            return;
                        }
                    }

                    // The instruction's ScripCode, held as text, must match doscode as text.
                    // NEquity orders skip this match.
                    if (scrip != CommonFrontEnd.Common.Enumerations.Order.ScripSegment.NEquity.ToString() && CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[objOrderModel.SplitID].ScripCode != doscode.ToString())
                    {
                        errorMessage = Application.Current.Resources["slWrongScrip"].ToString();
                        if (errorMessage != string.Empty)
                        {
                            ErrorMsg = errorMessage;
                            return;
                        }
                    }
                }
                // BOW orders must also pass LmtRetestValidation for the scrip code. A failure
                // returns without setting ErrorMsg here.
                if (objOrderModel.IsBOWOrder)
                {
                    bool validVal = false;
                    validVal = LmtRetestValidation(doscode);
                    if (!validVal) return;
                }
                objOrderModel.ScreenId = 6;
                // Builds the order from the checked strings, the possibly updated clientType and
                // cpcode, and the two positional flags true and false. The model goes in by ref,
                // so ModelCreation can fill or replace it.
                CommonFrontEnd.Common.CommonFunctions.ModelCreation(Convert.ToString(doscode), scripId, scrip, buysell, qty, revQty, rate, trgprice, clientType, ClientID, ordType, retType, cpcode, trueFlag, falseFlag, mktpt, mode, ref objOrderModel);
                // The pending display quantity is the quantity parsed as Int32. For example,
                // "2500" gives 2500. A value above Int32's range throws and is logged.
                objOrderModel.PendingDisplayQuantity = Convert.ToInt32(qty);
                // Only non-BOW orders go through the trader entitlement, ASM/GSM, quantity/value
                // and client-limit checks. BOW orders go straight to the split-quantity and
                // request checks.
                if (!objOrderModel.IsBOWOrder)
                {

                    errorMessage = string.Empty;
                    // Entitlement is checked against the built model, not the raw strings, because
                    // it needs the fields ModelCreation filled in.
                    bool flags6 = CommonFrontEnd.Common.Validations.TraderEntitlementValidations(objOrderModel, ref errorMessage, LangMgr.GetInstance.objEntitlementCode());
                    if (!flags6)
                    {
                        ErrorMsg = errorMessage;
                        return;
                    }

                    // Only equity-segment models are checked for ASM/GSM. A false result returns
                    // with no ErrorMsg; any message is left to that check.
                    if (objOrderModel?.Segment == LangMgr.GetInstance.objScrEquity())
                    {
                        bool blnValidate = CommonFrontEnd.Common.Validations.ValidateASMGSM1(objOrderModel.ScripCode, objOrderModel.Segment, LangMgr.GetInstance.objCPIsCompulsory(), ref messageCategory);
                        if (!blnValidate)
                        {
                            return;
                        }
                    }
                    // Order-setting limits report through message boxes instead of ErrorMsg. A
                    // QVErr category is a warning that the user can accept with Yes to go on, and
                    // any other category shows an OK box and stops.
                    bool flags3 = CommonFrontEnd.Common.Validations.OrderSettingValidationForQtyAndValue(objOrderModel, ref errorMessage, ref messageCategory);
                    if (!flags3)
                    {
                        if (messageCategory == LangMgr.GetInstance.objQVErr())
                        {
                            errorMessage += Application.Current.Resources["slContinue"].ToString();
                            System.Windows.MessageBoxResult result1 = System.Windows.MessageBox.Show(errorMessage, LangMgr.GetInstance.objBusinessError(), System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question);
                            if (System.Windows.MessageBoxResult.No == result1)
                            {
                                return;
                            }
                        }
                        else
                        {
                            System.Windows.MessageBox.Show(errorMessage, Application.Current.Resources["MesVldCap"].ToString(), System.Windows.MessageBoxButton.OK, MessageBoxImage.Hand);
                            return;
                        }
                    }

                    errorMessage = string.Empty;
                    // The client-limit check follows the same rules: a QVErr category warns with
                    // Yes/No, and any other category shows an OK box and stops.
                    bool flags4 = CommonFrontEnd.Common.Validations.OrderSettingValidationForShirtClientLimit(objOrderModel, ref errorMessage, ref messageCategory);
                    if (!flags4)
                    {
                        if (messageCategory == LangMgr.GetInstance.objQVErr())
                        {
                            errorMessage += Application.Current.Resources["slContinue"].ToString();
                            System.Windows.MessageBoxResult result1 = System.Windows.MessageBox.Show(errorMessage, LangMgr.GetInstance.objBusinessError(), System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question);
                            if (System.Windows.MessageBoxResult.No == result1)
                            {
                                return;
                            }
                        }
                        else
                        {
                            System.Windows.MessageBox.Show(errorMessage, Application.Current.Resources["MesVldCap"].ToString(), System.Windows.MessageBoxButton.OK, MessageBoxImage.Hand);
                            return;
                        }
                    }
                }
                // A split order may not exceed what is still pending on its instruction. For
                // example, with 500 pending, a quantity of 600 is rejected with slWrongSplitQty.
                if (chkSplitOrder)
                {
                    if (Convert.ToInt32(qty) > Convert.ToInt64(CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[objOrderModel.SplitID].PendingQuantity))
                    {
                        errorMessage = Application.Current.Resources["slWrongSplitQty"].ToString();
                        if (errorMessage != string.Empty)
                        {
                            ErrorMsg = errorMessage;
                            return;
                        }
                    }
                }

                // ValidateReqResponseOrder is the last check. When it returns false, the method
                // returns without setting ErrorMsg.
                bool isRequestValid = ValidateReqResponseOrder(objOrderModel);
                if (isRequestValid)
                {
                    // The processor is built around an AddOrder step. BOW models go through
                    // ProcessBOWRequest and all others through ProcessRequest.
                    CommonFrontEnd.Processor.Order.OrderRequestProcessor objReq = new CommonFrontEnd.Processor.Order.OrderRequestProcessor(new CommonFrontEnd.Processor.Order.AddOrder());
                    if (objOrderModel.IsBOWOrder)
                        objReq.ProcessBOWRequest(objOrderModel);
                    else
                        objReq.ProcessRequest(objOrderModel);
                    // The reply text from the send is shown to the user. MktPT is reloaded from
                    // the shared order details singleton.
                    ErrorMsg = objOrderModel.ReplyText;
                    MktPT = CommonFrontEnd.Global.UtilityOrderDetails.GETInstance.MktProtection;
                }
                else
                    return;
            }
            catch (Exception ex)
            {
                // Any exception from parsing, lookups or sending is only logged under the
                // order/trade label. No message box is shown, so ErrorMsg keeps whatever it held
                // when the exception was thrown.
                CommonFrontEnd.Common.ExceptionUtility.LogError(ex, -1, Application.Current.Resources["_OrdTrdLabel"].ToString());
            }
        }
    }
}
