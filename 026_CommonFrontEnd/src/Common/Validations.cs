/*
 * Checks login fields and order-entry input before an order goes out, returning either a bool with
 * a message passed back by ref or a status string that equals VALIDATED on success. ValidateOrder
 * is the main path: it checks scrip identity through ValidateScripDetails, prices through the bool
 * ValidatePrice, market-price availability, and quantities through ValidateVolume and
 * ValidateRevlQty, returning at the first failed check with a user-facing message. Lookups read
 * the master dictionaries in MasterSharedMemory and session flags from a singleton, so those must
 * be loaded before validation runs. VaildateScripDetails also writes static fields shared across
 * this partial class.
 */
using System;
using System.Linq;
using System.Windows;
using CommonFrontEnd.ViewModel.Order;
using System.Text.RegularExpressions;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel;


namespace CommonFrontEnd.Common
{
	public abstract partial class Validations
    {
        #region Variables
        /// <summary>
        /// Session state read by VaildateScripDetails for the logged-in flag and the per-segment
        /// connection flags. It is captured once, when the static field is initialised.
        /// </summary>
        static MarketWatch.Shared.SessionData ViewModelBaseObj = SIngletonClass.GETInstance;

        /// <summary>
        /// Upper bound for a typed quantity. It sits below int.MaxValue (2147483647), so a value
        /// can pass Convert.ToInt32 and still be rejected here.
        /// </summary>
        /// <summary>
        /// These statics are set as a side effect of VaildateScripDetails and hold values from the
        /// most recent scrip checked. Callers that read them share that state across orders.
        /// </summary>
        #endregion Variables

        #region Validation fields of LOGIN Screen

        /// <summary>
        /// To Validate the IP Address Segments
        /// </summary>
        /// <param name="ip"></param>
        /// <returns></returns>
        public static bool ValidateIp(string ip)
        {
            // Splits on '.' and fails only when a segment is blank, so "10..0.1" and "10.0.0."
            // fail while "abc" or "1.2" pass. Segment count and numeric range are not checked
            // here. A null ip throws from Split.
            string[] _IpSegments = ip.Split('.');
            for (int i = 0; i < _IpSegments.Length; i++)
            {
                if (string.IsNullOrEmpty(_IpSegments[i]) || string.IsNullOrWhiteSpace(_IpSegments[i]))
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        ///  check whether port is enter or not
        /// </summary>
        /// <param name="port"></param>
        /// <returns></returns>
        public static bool ValidatePort(string port)
        {
            // Any non-blank text counts as a port; digits and range are not checked, so "abc"
            // returns true.
            if (string.IsNullOrEmpty(port) || string.IsNullOrWhiteSpace(port))
                return false;
            else
                return true;
        }
        #endregion Validation fields of LOGIN Screen

        #region Model Validation 

        /// <summary>
        /// method to check market watch is available or not
        /// </summary>
        /// <param name="Message"></param>
        /// <returns></returns>
        public static bool MarketPictureRequest(ref string Message)
        {
            // Reads a static flag held by the main window view model. Message is written only on
            // failure, so the caller's own value is left unchanged when this returns true.
            if (MainWindowVM.IsMarketRequestCompleted)
            {
                return true;
            }
            else
            {
                Message = EC_MarketWatchView.FRONTEND_SUBSCRIPTION_PENDING;
                return false;
            }
        }

        /// <summary>
        /// Common method to validate for all order parameters
        /// </summary>
        /// <param name="omodel"></param>
        /// <param name="Validate_Message"></param>
        /// <param name="ByPassMktProt"> </param>
        /// <returns></returns>
        public static bool ValidateOrder(string rate, string trgPrice, OrderModel omodel, 
            ref string Validate_Message, 
            int DecimalPoint,
            bool ByPassMktProt = false)
        {
            // Every failure path sets Validate_Message and returns false. Any exception from a
            // conversion, a master lookup or a null member falls through to the catch and is
            // reported as a general validation error. A null omodel skips all checks and returns
            // true.
            try
            {
                if (omodel != null)
                {
                    // Buy/sell is checked first because the market-price lookups below take
                    // BuySellIndicator as an input.
                    if (string.IsNullOrEmpty(omodel.BuySellIndicator))
                    {
                        Validate_Message = EC_PlaceOrderView.FRONTEND_BUYSELL_FIELD_EMPTY;
                        return false;
                    }

                    // ValidateScripDetails returns a message string. Anything other than
                    // VALIDATED, compared trimmed and case-insensitively, is handed back to the
                    // caller as the error.
                    Validate_Message = ValidateScripDetails(omodel.ScripCode, omodel.Symbol, omodel.Exchange, omodel.Segment);
                    if (Validate_Message.Trim().ToUpper() != Enumerations.Common.TokenValidStatus.VALIDATED.ToString().ToUpper())
                    {
                        return false;
                    }

                    // With no order type, the range, price and market-price checks are all skipped
                    // and validation moves straight on to quantities.
                    if (!string.IsNullOrEmpty(omodel.OrderType))
                    {
                        if (!string.IsNullOrEmpty(rate))
                        {
                            // The price is scaled to whole units of 10^-DecimalPoint before the
                            // int range test. For example, "12.34" with DecimalPoint 2 becomes
                            // 1234, while "30000000" with DecimalPoint 2 becomes 3e9, which is
                            // above int.MaxValue and is rejected. A non-numeric rate throws here
                            // and ends in the catch.
                            if (Convert.ToDouble(rate) * Math.Pow(10, DecimalPoint) > int.MaxValue
                                || (Convert.ToDouble(rate) * Math.Pow(10, DecimalPoint) < int.MinValue))
                            {
                                Validate_Message = EC_PlaceOrderView.FRONTEND_BUYVALUE_SIZE_GREATER;
                                return false;
                            }
                        }

                        // Applies the same scaled range test to the trigger price, with its own
                        // message.
                        if (!string.IsNullOrEmpty(trgPrice))
                        {
                            if (Convert.ToDouble(trgPrice) * Math.Pow(10, DecimalPoint) > int.MaxValue
                                || (Convert.ToDouble(trgPrice) * Math.Pow(10, DecimalPoint) < int.MinValue))
                            {
                                Validate_Message = EC_PlaceOrderView.FRONTEND_TRIGGERPRICE_SIZE_GREATER_INTMAXVALUE;
                                return false;
                            }
                        }

                        // L and SLL orders always go through ValidatePrice. SLM goes through it
                        // only when ByPassMktProt is true, which is the same case in which the
                        // protection-percentage block below is skipped.
                        if ((omodel.OrderType == Enumerations.OrderType.L.ToString())
                                || (omodel.OrderType == Enumerations.Order.OrderType.SLL.ToString())
                                || ((omodel.OrderType.ToUpper() == Enumerations.Order.OrderType.SLM.ToString())
                                            && ByPassMktProt == true))
                        {
                            if (!ValidatePrice(rate, trgPrice, omodel, ref Validate_Message, DecimalPoint))
                                return false;
                        }
                        else if (omodel.OrderType == Enumerations.Order.OrderType.MKT.ToString())
                        {

                            // MKT orders carry no typed price, so the check is instead that a
                            // market price exists to submit against. Single instruments need one
                            // price; spreads need a price for each leg.
                            long lPrice = 0;
                            // The segment name is mapped to a number and used with the scrip code
                            // to tell single instruments from spreads.
                            int segment = CommonFunctions.GetSegment(omodel.Segment);
                            int instrumentType = CommonFunctions.GetComplexInstrumentType(omodel.ScripCode, segment);

                            if (instrumentType == CommonFunctions.INSTRUMENTTYPE_SINGLE)
                            {
                                // A result equal to NOVALUE_INT means no price is available for
                                // this side, and the order is refused.
                                lPrice = CommonFunctions.GetPriceToSubmitMarket(omodel.ScripCode
                                                                , omodel.BuySellIndicator
                                                                , false);

                                if (lPrice == CommonFunctions.NOVALUE_INT)
                                {
                                    Validate_Message = EC_PlaceOrderView.FRONTEND_SCRIP_MARKETPRICES_ZERO;
                                    return false;
                                }
                            }
                            else
                            {
                                // Every slot is allocated before the call so that
                                // GetSpreadLegDetails can fill the fields in place through the ref
                                // array. The array length follows the shared SpreadLegList.
                                SpreadLegInfo[] SpreadLegValues = new SpreadLegInfo[SharedMemories.Limit.SpreadLegList.Length];
                                for (int i = 0; i < SharedMemories.Limit.SpreadLegList.Length; i++)
                                    SpreadLegValues[i] = new SpreadLegInfo();

                                CommonFunctions.GetSpreadLegDetails(omodel.ScripCode, segment,
                                                        omodel.BuySellIndicator,
                                                        omodel.OrderAction,
                                                        ref SpreadLegValues);

                                // The far leg is checked before the near leg, so when both lack a
                                // price only the far-leg message is shown. Each message appends
                                // the leg's id and code so the user can see which leg has no
                                // price.
                                if (SpreadLegValues[CommonFunctions.FARLEG].CurrPricePaisa == 0)
                                {
                                    Validate_Message = EC_PlaceOrderView.FRONTEND_SCRIP_MARKETPRICES_ZERO +
                                                        SpreadLegValues[CommonFunctions.FARLEG].ScripIdLeg +
                                                        EC_PlaceOrderView.FRONTEND_SCRIPS +
                                                        SpreadLegValues[CommonFunctions.FARLEG].ScripCodeLeg.ToString();
                                    return false;
                                }

                                if (SpreadLegValues[CommonFunctions.NEARLEG].CurrPricePaisa == 0)
                                {
                                    Validate_Message = EC_PlaceOrderView.FRONTEND_SCRIP_MARKETPRICES_ZERO +
                                                        SpreadLegValues[CommonFunctions.NEARLEG].ScripIdLeg +
                                                        EC_PlaceOrderView.FRONTEND_SCRIP_CODE +
                                                        SpreadLegValues[CommonFunctions.NEARLEG].ScripCodeLeg.ToString();
                                    return false;
                                }
                            }
                        }
                    }

                    #region Validate Order Quantity
                    // The quantity must be between 1 and 9999999999. A zero quantity yields the
                    // empty-value message.
                    Validate_Message = ValidateVolume(omodel.OriginalQty, 9999999999, 1, 0, false);
                    if (Validate_Message.Trim().ToUpper() != Enumerations.Common.TokenValidStatus.VALIDATED.ToString().ToUpper())
                    {
                        // The helper's own text follows the quantity prefix, so the user sees both
                        // the field and the reason.
                        Validate_Message = EC_PlaceOrderView.FRONTEND_QTY_ENTER_VALID_VALUE + Validate_Message;
                        return false;
                    }

                    // A MarketLot of zero rejects the order rather than being used as a divisor.
                    // Example: with lot 50, quantity 125 leaves a remainder of 25 and fails, while
                    // 150 leaves 0 and passes.
                    if (omodel.MarketLot != 0)
                    {
                        if ((omodel.OriginalQty % omodel.MarketLot) != 0)
                        {
                            Validate_Message = EC_PlaceOrderView.FRONTEND_QTY_MULT_OF_LOT_SIZE;//"Quantity should be multiple of Lot-Size.";
                            return false;
                        }
                    }
                    else
                    {
                        Validate_Message = EC_PlaceOrderView.FRONTEND_QTY_LOT_SIZE_INVALID;//"Lot size should not be zero Please Enter valid Scripcode.";
                        return false;
                    }

                    // Unlike the quantity, a zero reveal quantity passes this helper; it is filled
                    // in with the full quantity below.
                    Validate_Message = ValidateRevlQty(omodel.RevealQty, 9999999999, 1, 0, false);
                    if (Validate_Message.Trim().ToUpper() != Enumerations.Common.TokenValidStatus.VALIDATED.ToString().ToUpper())
                    {
                        Validate_Message = EC_PlaceOrderView.FRONTEND_RESERVEDQTY_VALID + Validate_Message;
                        return false;
                    }
                    if (omodel.RevealQty > omodel.OriginalQty)
                    {
                        Validate_Message = EC_PlaceOrderView.FRONTEND_RESERVEDQTY_GREATERTHAN_QTY;//"Reveal Quantity should be less than or equal to Quantity.";
                        return false;
                    }
                    // This changes the caller's model: a zero reveal quantity is replaced by
                    // OriginalQty, so the order as submitted shows its full quantity. The 10%
                    // floor in the next branch uses integer division. For example, quantity 1000
                    // gives a floor of 100, so a reveal of 50 fails, while quantity 15 gives a
                    // floor of 1.
                    if (omodel.RevealQty == 0)
                    {
                        omodel.RevealQty = omodel.OriginalQty;
                    }
                    else if (omodel.RevealQty < ((omodel.OriginalQty * 10) / 100))
                    {
                        Validate_Message = EC_PlaceOrderView.FRONTEND_RESERVEDQTY_MORETHAN_TEN_PERCENT;//"Reveal Quantity should be more than 10% of Quantity.";
                        return false;
                    }

                    // Runs after the zero default, so a defaulted reveal quantity equals
                    // OriginalQty, which has already passed the lot test. MarketLot cannot be zero
                    // here because zero was rejected above.
                    if (omodel.RevealQty % omodel.MarketLot != 0)
                    {
                        Validate_Message = EC_PlaceOrderView.FRONTEND_RESERVEDQTY_MULTIPLIER_OF_LOTSIZE;//"Reveal Quantity should be a multiplier of Lot Size.";
                        return false;
                    }
                    #endregion Validate Order Quantity

                    #region Validate Protection Percentage
                    // Protection percentage is required only for MKT and SLM orders that do not
                    // bypass market protection. The order type is uppercased here, so "mkt" also
                    // qualifies.
                    if (!string.IsNullOrEmpty(omodel.OrderType)
                        && ((omodel.OrderType.ToUpper() == Enumerations.Order.OrderType.MKT.ToString())
                        || (omodel.OrderType.ToUpper() == Enumerations.Order.OrderType.SLM.ToString()))
                        && ByPassMktProt == false)
                    {
                        if (!string.IsNullOrEmpty(omodel.ProtectionPercentage))
                        {
                            // The pattern accepts digits, an optional point and at most two
                            // decimals, such as "5", "5." and "12.75"; "-5", ".5" and "1.234"
                            // fail. On failure the message separates "more than two decimals" from
                            // any other bad format.
                            if (!Regex.IsMatch(omodel.ProtectionPercentage.Trim(), @"^\d+[\.]?\d{0,2}$"))
                            {
                                if (omodel.ProtectionPercentage == string.Empty)
                                    Validate_Message = EC_PlaceOrderView.FRONTEND_PROT_PER_EMPTY;  //"Protection percentage cannot be empty.";
                                if (omodel.ProtectionPercentage.Contains(".") && omodel.ProtectionPercentage.Substring(omodel.ProtectionPercentage.IndexOf(".") + 1).Length > 2)
                                    Validate_Message = EC_PlaceOrderView.FRONTEND_PROT_PER_VALIDATE; //"Protection percentage should have only two digits after decimal point or not be greater than 2 digits.";
                                else
                                    Validate_Message = EC_PlaceOrderView.FRONTEND_PROT_PER_NEGATIVE; //"Protection percentage is not valid.";
                                return false;
                            }
                            else
                            {
                                // Values above 9999 are rejected; for example, "10000" fails and
                                // "9999.99" passes.
                                if (Convert.ToDecimal(omodel.ProtectionPercentage.Trim()) > 9999)
                                {
                                    Validate_Message = EC_PlaceOrderView.FRONTEND_PROTECTION_VALUE_GREATER;
                                    return false;
                                }
                            }
                        }
                        else
                        {
                            Validate_Message = EC_PlaceOrderView.FRONTEND_PROT_PER_EMPTY; //"Protection percentage cannot be empty.";
                            return false;
                        }
                    }

                    // Retention status and client id are checked only for presence and length
                    // here, not against a list of allowed values.
                    if (string.IsNullOrEmpty(omodel.OrderRetentionStatus))
                    {
                        Validate_Message = EC_PlaceOrderView.FRONTEND_ORDER_RETENTION_STATUS_EMPTY; // "Please select Order Retention Status value.";
                        return false;
                    }

                    if (string.IsNullOrEmpty(omodel.ClientId))
                    {
                        Validate_Message = EC_PlaceOrderView.FRONTEND_CLIENT_ID_EMPTY; //"Client Id cannot be empty.";
                        return false;
                    }
                    // Length is measured after trimming, so padding spaces do not count toward the
                    // 10-character limit.
                    if (omodel.ClientId.Trim().Length > 10)
                    {
                        Validate_Message = EC_PlaceOrderView.FRONTEND_CLIENT_ID_GREATER;//"Client Id Length cannot be more than 10.";
                        return false;
                    }

                    if (!string.IsNullOrEmpty(omodel.ClientType) &&
                        omodel.ClientType.Trim().ToUpper() == Enumerations.Order.ClientTypes.INST.ToString().Trim().ToUpper()
                        )
                    {
                        // For INST clients, scrip codes from 600000 through 700000 inclusive raise
                        // a Yes/No warning. Yes returns true at once and skips every check below
                        // it; No returns false.
                        if ((omodel.ScripCode >= 600000) && (omodel.ScripCode <= 700000))
                        {
                            MessageBoxResult result = MessageBox.Show(EC_PlaceOrderView.FRONTEND_WRONG_SCRIPCODE_FOR_INSTITUTIONAL
                                                                        , EC_PlaceOrderView.FRONTEND_WRONG_SCRIPCODE_FOR_INSTITUTIONAL_HEADER
                                                                        , MessageBoxButton.YesNo
                                                                        , MessageBoxImage.Warning);
                            if (result == MessageBoxResult.Yes)
                                return true;
                            else
                                return false;
                        }
                    }

                    // Only ZALVITRO orders in the Currency, Derivative or Commodity segments get
                    // the participant-code check, and only for INST or SPLCLI clients. A code
                    // longer than 12 characters fails, and a null ParticipantCode throws and is
                    // reported through the catch.
                    if (omodel.Exchange == Enumerations.Order.Exchanges.ZALVITRO.ToString())
                    {
                        if (omodel.Segment == Enumerations.Order.ScripSegment.Equity.ToString())
                        {
                        }
                        else if (omodel.Segment == Enumerations.Order.ScripSegment.Debt.ToString())
                        {
                        }
                        else if (omodel.Segment == Enumerations.Order.ScripSegment.Currency.ToString()
                            || omodel.Segment == Enumerations.Order.ScripSegment.Derivative.ToString()
                            || omodel.Segment == Enumerations.Order.ScripSegment.Commodity.ToString())
                        {
                            if (!string.IsNullOrEmpty(omodel.ClientType) &&
                                        (omodel.ClientType.Trim().ToUpper() == Enumerations.Order.ClientTypes.INST.ToString().Trim().ToUpper() ||
                                        omodel.ClientType.Trim().ToUpper() == Enumerations.Order.ClientTypes.SPLCLI.ToString().Trim().ToUpper()))
                            {
                                //Participant Code
                                if (omodel.ParticipantCode.Length > 12)
                                {
                                    Validate_Message = EC_PlaceOrderView.FRONTEND_PARTICIPANT_CODE_VALUE_GREATER;
                                    return false;
                                }
                            }

                        }
                    }
                    #endregion
                }
            }
            catch (Exception ex)
            {
                // Logs to file and event log under the "Validation" tag before the message is
                // replaced, so the exception details are visible only in the log.
                ExceptionUtility.LogError(ex, LogLevelType.FILELOG_EVENTLOG, "Validation");
                Validate_Message = EC_PlaceOrderView.FRONTEND_VALIDATION_ERROR;
                return false;
            }
            return true;
        }

        /// <summary>
        /// Returns VALIDATED when the scrip code and symbol agree in the master data for the given
        /// exchange and segment; otherwise it returns the matching message.
        /// </summary>
        private static string ValidateScripDetails(long pintId, string pstrId, string Exchg, string Segment)
        {
            string ValidationMessage = Enumerations.Common.TokenValidStatus.VALIDATED.ToString();

            // A zero code is reported before an empty symbol, so when both are missing only the
            // code message appears.
            if (pintId == 0)
            {
                return EC_PlaceOrderView.FRONTEND_SCRIPCODE_EMPTY;
            }
            else if (string.IsNullOrEmpty(pstrId))
            {
                return EC_PlaceOrderView.FRONTEND_SCRIPCODE_EMPTY_SELECT;
            }
            else
            {
                // For ZALVITRO the code is the key. The master entry for that code is fetched, and
                // its ScripId (InstrumentLongName for Commodity) is compared with the symbol,
                // trimmed and case-insensitively. If the indexer throws for an absent code,
                // ValidateOrder's catch reports it as a validation error.
                if (Exchg == Enumerations.Order.Exchanges.ZALVITRO.ToString())
                {
                    if (Segment == Enumerations.Order.ScripSegment.Equity.ToString() ||
                        Segment == Enumerations.Order.ScripSegment.Debt.ToString())
                    {
                        if (pstrId.Trim().ToUpper() != (MasterSharedMemory.objMastertxtDictBaseZALVITRO[pintId].ScripId).Trim().ToUpper())
                            return EC_PlaceOrderView.FRONTEND_SCRIP_CODE_INVALID;
                    }
                    else if (Segment == Enumerations.Order.ScripSegment.Derivative.ToString())
                    {
                        if (pstrId.Trim().ToUpper() != (MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[pintId].ScripId).Trim().ToUpper())
                            return EC_PlaceOrderView.FRONTEND_SCRIP_CODE_INVALID;
                    }
                    else if (Segment == Enumerations.Order.ScripSegment.Currency.ToString())
                    {
                        if (pstrId.Trim().ToUpper() != (MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[pintId].ScripId).Trim().ToUpper())
                            return EC_PlaceOrderView.FRONTEND_SCRIP_CODE_INVALID;
                    }
                    else if (Segment == Enumerations.Order.ScripSegment.Commodity.ToString())
                    {
                        if (pstrId.Trim().ToUpper() != (MasterSharedMemory.objMasterCommodityDictBaseZALVITRO[pintId].InstrumentLongName).Trim().ToUpper())
                            return EC_PlaceOrderView.FRONTEND_SCRIP_CODE_INVALID;
                    }
                    // ITP and SLB are tested in separate ifs outside the else-if chain above, and
                    // they look up by the code converted to int. A code beyond int range throws
                    // from Convert.ToInt32.
                    if (Segment == Enumerations.Order.ScripSegment.ITP.ToString())
                    {
                        if (pstrId.Trim().ToUpper() != (MasterSharedMemory.objITPMasterDict[Convert.ToInt32(pintId)].ITPScripID).Trim().ToUpper())
                            return EC_PlaceOrderView.FRONTEND_SCRIP_CODE_INVALID;
                    }
                    if (Segment == Enumerations.Order.ScripSegment.SLB.ToString())
                    {
                        if (pstrId.Trim().ToUpper() != (MasterSharedMemory.objSLBMasterDict[Convert.ToInt32(pintId)].SCScripId).Trim().ToUpper())
                            return EC_PlaceOrderView.FRONTEND_SCRIP_CODE_INVALID;
                    }

                }
                else if (Exchg == Enumerations.Order.Exchanges.NSE.ToString())
                {
                    // For NSE the lookup runs the other way: the first master entry whose ScripId
                    // matches the symbol supplies a code, which must equal pintId. With no match,
                    // the default value is converted; for a zero or null default that gives 0,
                    // which cannot equal the non-zero pintId. Each call scans the whole
                    // dictionary.
                    if (Segment == Enumerations.Order.ScripSegment.Equity.ToString() ||
                        Segment == Enumerations.Order.ScripSegment.Debt.ToString())
                    {
                        if (pintId != Convert.ToInt64(MasterSharedMemory.objMastertxtDictBaseNSE.Where(k => k.Value.ScripId.Trim().ToUpper() == pstrId.Trim().ToUpper().Trim().ToUpper())
                            .Select(y => y.Value.ScripCode).FirstOrDefault()))
                            return EC_PlaceOrderView.FRONTEND_SCRIP_CODE_INVALID;
                    }
                    else if (Segment == Enumerations.Order.ScripSegment.Derivative.ToString())
                    {
                        if (pintId != Convert.ToInt64(MasterSharedMemory.objMasterDerivativeDictBaseNSE.Where(k => k.Value.ScripId.Trim().ToUpper() == pstrId.Trim().ToUpper().Trim().ToUpper())
                            .Select(y => y.Value.ScripCode).FirstOrDefault()))
                            return EC_PlaceOrderView.FRONTEND_SCRIP_CODE_INVALID;
                    }
                    else if (Segment == Enumerations.Order.ScripSegment.Currency.ToString())
                    {
                        if (pintId != Convert.ToInt64(MasterSharedMemory.objMasterCurrencyDictBaseNSE.Where(k => k.Value.ScripId.Trim().ToUpper() == pstrId.Trim().ToUpper().Trim().ToUpper())
                            .Select(y => y.Value.ScripCode).FirstOrDefault()))
                            return EC_PlaceOrderView.FRONTEND_SCRIP_CODE_INVALID;
                    }
                }

                // Exchanges and segments not listed above are accepted without any master-data
                // check.
                return ValidationMessage;
            }
        }

        /// <summary>
        /// Returns VALIDATED or a message. Zero counts as the empty value and is rejected unless
        /// pblnNullable is true. Only positive values are range-checked, so a negative value
        /// returns VALIDATED. The range message names only the minimum.
        /// </summary>
        public static string ValidateVolume(long pstrValue, long plngMaxValue, long plngMinValue, int pintNumberOfDecimals, bool pblnNullable = false)
        {
            string Message = null;
            long ConvertedValue = 0;


            Message = Enumerations.Common.TokenValidStatus.VALIDATED.ToString();


            if (pstrValue == 0)
            {
                if (!pblnNullable)
                {
                    Message = EC_PlaceOrderView.FRONTEND_VALUE_EMPTY; //"Value cannot be empty.";
                }
            }
            if (Message.Trim().ToUpper() == Enumerations.Common.TokenValidStatus.VALIDATED.ToString().Trim().ToUpper()
                && pstrValue > 0)
            {
                // With ValidateOrder's bounds of 1 and 9999999999, a value of 5 passes and
                // 10000000000 fails.
                ConvertedValue = Convert.ToInt64(pstrValue);

                if (ConvertedValue < plngMinValue || ConvertedValue > plngMaxValue)
                {
                    Message = EC_PlaceOrderView.FRONTEND_VALID_VALUE_LIES + plngMinValue.ToString();
                }
            }

            return Message;
        }

        /// <summary>
        /// Works like ValidateVolume, except that zero is always accepted whatever pblnNullable
        /// says, because there is no empty-value check.
        /// </summary>
        public static string ValidateRevlQty(long pstrValue, long plngMaxValue, long plngMinValue, int pintNumberOfDecimals, bool pblnNullable = false)
        {
            string Message = null;
            long ConvertedValue = 0;


            Message = Enumerations.Common.TokenValidStatus.VALIDATED.ToString();

            if (Message.Trim().ToUpper() == Enumerations.Common.TokenValidStatus.VALIDATED.ToString().Trim().ToUpper()
                && pstrValue > 0)
            {
                ConvertedValue = Convert.ToInt64(pstrValue);

                if (ConvertedValue < plngMinValue || ConvertedValue > plngMaxValue)
                {
                    Message = EC_PlaceOrderView.FRONTEND_VALID_VALUE_LIES + plngMinValue.ToString();
                }
            }

            return Message;
        }

        /// <summary>
        /// Checks a typed limit price for sign, decimals and tick size. For SLL orders, and for SLM
        /// orders that are OCO, it also checks the trigger price against the limit price. A null
        /// omodel returns true; the first failure sets Validate_Message and returns false.
        /// </summary>
        public static bool ValidatePrice(string rate, string trgPrice, OrderModel omodel, ref string Validate_Message, int DecimalPoint)
        {
            if (omodel != null)
            {
                if (!string.IsNullOrEmpty(rate))
                {
                    // The sign check applies only to scrips whose statergyID is -1. For any other
                    // value, a leading or trailing minus is not rejected here. The master lookup
                    // is keyed by ScripCode.
                    if (MasterSharedMemory.objScripMasterDictAll[omodel.ScripCode].statergyID == -1)
                    {
                        if (rate.Contains('-') && (rate.StartsWith("-") || rate.EndsWith("-")))
                        {
                            Validate_Message = EC_PlaceOrderView.FRONTEND_PRICE_NEGATIVE; //"Limit Price cannot be negative.";
                            return false;
                        }
                    }
                }
                else
                {
                    Validate_Message = EC_PlaceOrderView.FRONTEND_PRICE_EMPTY; //"Limit Price cannot be empty";
                    return false;
                }

                if (rate == null)
                {
                    Validate_Message = EC_PlaceOrderView.FRONTEND_PRICE_EMPTY; //"Limit Price cannot be empty.";
                    return false;
                }

                // Counts the characters after the first point, so with DecimalPoint 2 "10.50"
                // passes and "10.505" fails. Trailing zeros count here, unlike in the
                // string-returning ValidatePrice overload.
                if (rate.Contains(".") && rate.Substring(rate.IndexOf(".") + 1).Length > DecimalPoint)
                {
                    Validate_Message = EC_PlaceOrderView.FRONTEND_PRICE_LIMIT + DecimalPoint.ToString() + EC_PlaceOrderView.FRONTEND_PRICE_DIGITS;
                    return false;
                }

                // Catches a rate that starts and ends with a point, such as "." on its own; "5."
                // and ".5" pass this test.
                if (rate.Contains(".") && rate.StartsWith(".") && rate.EndsWith("."))
                {
                    Validate_Message = EC_PlaceOrderView.FRONTEND_PRICE_NOT_VALID;
                    return false;
                }

                /*Tick size validation          */
                if (!string.IsNullOrEmpty(omodel.TickSize))
                {
                    // A missing or zero tick size fails the order rather than skipping the check.
                    // TickSize is compared in the same scaled integer units as the price.
                    // Convert.ToInt64 rounds the scaled double to the nearest whole number rather
                    // than truncating it.
                    if (Convert.ToDouble(omodel.TickSize) != 0)
                    {
                        /*Here ticksize is 100, if we enter a value with 1 decimal than %(modulus) will retun value greated than 0 */
                        if ((Convert.ToInt64(Convert.ToDouble(rate) * Math.Pow(10, DecimalPoint))) % Convert.ToInt64(Convert.ToDouble(omodel.TickSize)) != 0)
                        {
                            // Reached when the scaled price is not a whole multiple of the tick.
                            // For example, with DecimalPoint 2 and TickSize "5", "100.07" scales
                            // to 10007 and leaves a remainder of 2, so it fails; "100.05" scales
                            // to 10005 and passes.
                            Validate_Message = EC_PlaceOrderView.FRONTEND_PRICE_INVALD_TICK_SIZE;
                            return false;
                        }
                    }
                    else
                    {
                        Validate_Message = EC_PlaceOrderView.FRONTEND_PRICE_TICK_ZERO;
                        return false;
                    }
                }
                else
                {
                    Validate_Message = EC_PlaceOrderView.FRONTEND_PRICE_TICK_ZERO;
                    return false;
                }

                // The trigger checks run for SLL, and for SLM only on an OCO order; other types
                // skip them. A trigger of "0" counts as blank, but "0.00" does not and goes on to
                // the later checks.
                if (omodel.OrderType.ToUpper() == Enumerations.Order.OrderType.SLL.ToString()
                        || ((omodel.OrderType.ToUpper() == Enumerations.Order.OrderType.SLM.ToString()) && omodel.IsOCOOrder == true))
                {
                    // The pattern below allows up to four decimals, and the DecimalPoint test then
                    // narrows that. With DecimalPoint 2, "99.125" matches the pattern but fails
                    // the digit count.
                    if (string.IsNullOrEmpty(trgPrice) || trgPrice == "0")
                    {
                        Validate_Message = EC_PlaceOrderView.FRONTEND_TRIGGER_BLANK; //"Trigger price cannot be empty.";
                        return false;
                    }
                    else if (!Regex.IsMatch(trgPrice, @"^\d+[\.]?\d{0,4}$"))
                    {
                        Validate_Message = EC_PlaceOrderView.FRONTEND_TRIGGER_VALID_VALUE;//"Please enter a valid Trigger Price";
                        return false;
                    }
                    else if (trgPrice.Contains(".") && trgPrice.Substring(trgPrice.IndexOf(".") + 1).Length > DecimalPoint)
                    {
                        Validate_Message = EC_PlaceOrderView.FRONTEND_TRIGGER_INVALID_PRICE + DecimalPoint.ToString() + EC_PlaceOrderView.FRONTEND_PRICE_DIGITS;
                        return false;
                    }
                    else
                    {
                        // Trigger-versus-limit order is enforced only for SLL. Both prices are
                        // scaled by 10^DecimalPoint before comparing. For example, with
                        // DecimalPoint 2, a buy at limit 100.00 with trigger 101.00 gives 10100 >
                        // 10000 and fails; a sell needs the trigger at or above the limit.
                        if (omodel.OrderType.ToUpper() == Enumerations.Order.OrderType.SLL.ToString())
                        {
                            long triggerprice = Convert.ToInt64(Convert.ToDouble(trgPrice) * Math.Pow(10, DecimalPoint));

                            // A trigger that scales to 0, such as "0.00", skips the ordering check
                            // and passes.
                            if (triggerprice > 0)
                            {
                                if (Convert.ToDouble(trgPrice) > 0)
                                {
                                    long price = Convert.ToInt64(Convert.ToDouble(rate) * Math.Pow(10, DecimalPoint));

                                    // A limit price that scales to 0 also skips the comparison.
                                    // Any side other than Buy, compared case-insensitively, is
                                    // handled as a sell.
                                    if (price != 0)
                                    {
                                        if (omodel.BuySellIndicator.ToUpper() == Enumerations.Side.Buy.ToString().ToUpper())
                                        {
                                            if (triggerprice > price)
                                            {
                                                Validate_Message = EC_PlaceOrderView.FRONTEND_TRIGGER_LESSER; //"Trigger Price should be lesser or equal to Limit Price .";
                                                return false;
                                            }
                                        }
                                        else
                                        {
                                            if (triggerprice < price)
                                            {
                                                Validate_Message = EC_PlaceOrderView.FRONTEND_TRIGGER_GREATER; //"Trigger Price should be greater or equal to Limit Price.";
                                                return false;
                                            }
                                        }
                                    }
                                }
                                else
                                {
                                    Validate_Message = EC_PlaceOrderView.FRONTEND_TRIGGER_VALID_VALUE; //"Please Enter Valid Value for Trigger Price.";
                                    return false;
                                }
                            }
                        }
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Returns VALIDATED or a message. A blank value is rejected unless pblnNullable is true.
        /// Otherwise the text must be a plain unsigned decimal with no more than
        /// pintNumberOfDecimals significant decimals, lying between the minimum and maximum. A null
        /// pstrValue throws from Trim.
        /// </summary>
        public static string ValidatePrice(string pstrValue, double pdblMaxValue, double pdblMinValue, int pintNumberOfDecimals, bool pblnNullable = false)
        {
            string Message = null;
            string strDecimalPart = null;
            string strValueInProcessing = null;
            int intloop = 0;
            string strValueTrail = null;

            Message = Enumerations.Common.TokenValidStatus.VALIDATED.ToString();

            pstrValue = pstrValue.Trim();
            if (pstrValue.Length == 0)
            {
                if (!pblnNullable)
                {
                    Message = EC_PlaceOrderView.FRONTEND_PRICE_VALIDATE;
                    //You are trying to place ORDER with PRICE as Zero. Please check.
                }
            }

            // Each stage runs only while Message is still VALIDATED, so the first failure is the
            // one reported.
            if (Message.Trim().ToUpper() == Enumerations.Common.TokenValidStatus.VALIDATED.ToString().Trim().ToUpper()
                && pstrValue.Trim().Length > 0)
            {
                // Accepts "12", "12.", "12.5" and ".5"; signs, exponents, commas and inner spaces
                // fail.
                if (!Regex.IsMatch(pstrValue, @"^([0-9]+\.?[0-9]*|\.[0-9]+)$"))
                {
                    Message = EC_PlaceOrderView.FRONTEND_PRICE_ENTER_VALIDNUMBER;//"Please enter a valid number.";
                }
                else if (pstrValue.IndexOf('.') >= 0)
                {
                    strDecimalPart = pstrValue.Substring(pstrValue.IndexOf('.') + 1);
                    strValueInProcessing = strDecimalPart;
                    // Walks the decimal part from the right, dropping trailing zeros until the
                    // first non-zero digit, so only significant decimals are counted. With 2
                    // allowed, "10.2500" trims to "25" and passes, "10.255" stays "255" and fails,
                    // and "10." has an empty decimal part and passes.
                    intloop = strDecimalPart.Trim().Length - 1;
                    while (intloop >= 0)
                    {
                        if (strDecimalPart.Substring(intloop, 1) == "0")
                        {
                            strValueInProcessing = strValueInProcessing.Substring(0, intloop);
                        }
                        else
                        {
                            break;
                        }
                        intloop += -1;
                    }
                    if (strValueInProcessing.Length > pintNumberOfDecimals)
                    {
                        Message = EC_PlaceOrderView.FRONTEND_PRICE_MAXNO_DECIMALS + pintNumberOfDecimals.ToString();
                    }
                }
            }
            if (Message.Trim().ToUpper() == Enumerations.Common.TokenValidStatus.VALIDATED.ToString().Trim().ToUpper()
                && pstrValue.Trim().Length > 0)
            {
                // Both bounds are inclusive. The message lists the maximum first and then the
                // minimum.
                if (!(Convert.ToDouble(pstrValue) >= pdblMinValue) || !(Convert.ToDouble(pstrValue) <= pdblMaxValue))
                {
                    Message = EC_PlaceOrderView.FRONTEND_PRICE_RANGE + pdblMaxValue.ToString() + EC_PlaceOrderView.FRONTEND_PRICE_TO + pdblMinValue.ToString();
                }
            }
            return Message;
        }

        public static bool ValidateBuySellField(string BSIndicator, ref string ErrorMessage)
        {
            // Equals is an exact, case-sensitive comparison, so "b" or " B" is rejected.
            try
            {
                // Any value other than B or S is an error. A null input throws and is reported
                // through the catch block.
                if (!BSIndicator.Equals("B") && !BSIndicator.Equals("S"))
                {
                    ErrorMessage = EC_PlaceOrderView.FRONTEND_BUYSELL_ENTER_VALID;//Please Enter Valid Buy/Sell Indicator.
                    return false;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, LogLevelType.FILELOG_EVENTLOG, "ValidateBuySellField");
                ErrorMessage = EC_PlaceOrderView.FRONTEND_BUYSELL_INVALID_DATA;  //Invalid Buy/Sell Indicator Field Data containing.
                return false;

            }
            return true;
        }

        /// <summary>
        /// Accepts only non-empty, all-digit text that is not above MAXQTYLIMIT.
        /// </summary>
        public static bool ValidateQuantity(string qty, ref string ErrorMessage)
        {
            try
            {
                if (string.IsNullOrEmpty(qty))
                {
                    ErrorMessage = EC_PlaceOrderView.FRONTEND_BUYQTY_EMPTY_DATA;//Quantity Cannot be empty.
                    return false;
                }
                // Both OnlyNumeric and the digit test must pass, so signs, points and spaces are
                // rejected.
                if (!CommonFunctions.OnlyNumeric(qty) || !qty.All(Char.IsDigit))
                {
                    ErrorMessage = EC_PlaceOrderView.FRONTEND_BUYQTY_ENTER_VALID;//Please Enter Valid Quantity.
                    return false;
                }

                // A digit string beyond int range makes Convert.ToInt32 throw an
                // OverflowException. That is caught below and reported as invalid data rather than
                // as being over the limit.
                if (Convert.ToInt32(qty) > MAXQTYLIMIT)
                {
                    ErrorMessage = EC_PlaceOrderView.FRONTEND_BUYQTY_GREATER;//Quantity Value Entered is Greater than the Maximum Limit.
                    return false;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, LogLevelType.FILELOG_EVENTLOG, "ValidateQuantity");

                ErrorMessage = EC_PlaceOrderView.FRONTEND_BUYQTY_INVALID_DATA;  //Invalid Quantity Data containing Alphabets / Special Symbols.
                return false;
            }
            return true;
        }

        /// <summary>
        /// Checks reveal-quantity text against its own limit and against the order quantity. Any
        /// conversion failure, such as letters or overflow, is caught and reported with the
        /// invalid-data message.
        /// </summary>
        public static bool VaildateRevealQuantity(string revqty, string qty, ref string ErrorMessage)
        {
            try
            {
                if (string.IsNullOrEmpty(revqty))
                {
                    ErrorMessage = EC_PlaceOrderView.FRONTEND_RESERVEDQTY_EMPTY_DATA;//Reveal Quantity cannot be Empty.
                    return false;
                }

                // The nine-character cap runs before any conversion, so every value that reaches
                // Convert.ToInt32 fits in an int; for example, "999999999" passes this test.
                if (revqty.Length > 9)
                {
                    ErrorMessage = EC_PlaceOrderView.FRONTEND_RESERVEDQTY_NOTEXCESS_LENGTH;//Reveal Quantity Should not exceed the value of 9 largest digits.
                    return false;
                }

                // Zero is rejected here, unlike in ValidateRevlQty, so an explicit positive reveal
                // quantity is required. Non-numeric text throws a FormatException at this point.
                if (Convert.ToInt32(revqty) < 0 || Convert.ToInt32(revqty) == 0)
                {
                    ErrorMessage = EC_PlaceOrderView.FRONTEND_RESERVEDQTY_INVALID_VALUE;//Reveal Quantity is Invalid.
                    return false;
                }

                // QtyMaxLimit is a static limit held by the batch-order view model, separate from
                // the MAXQTYLIMIT used for the order quantity below.
                if (Convert.ToInt32(revqty) > BatchOrderVM.QtyMaxLimit)
                {
                    ErrorMessage = EC_PlaceOrderView.FRONTEND_RESERVEDQTY_GREATER;//Reveal Quantity Value Entered is Greater than the Maximum Limit.
                    return false;
                }

                if (!CommonFunctions.OnlyNumeric(revqty) && revqty.All(Char.IsDigit))
                {
                    ErrorMessage = EC_PlaceOrderView.FRONTEND_BUYQTY_ENTER_VALID;//Please Enter Valid Quantity.
                    return false;
                }

                // qty has no length cap, so an oversized value throws here and is reported as
                // invalid reveal-quantity data. A reveal equal to the quantity passes the final
                // test.
                if (Convert.ToInt32(qty) > MAXQTYLIMIT)
                {
                    ErrorMessage = EC_PlaceOrderView.FRONTEND_RESERVEDQTY_VALUE_GREATER;//Quantity Value Entered is Greater than the Maximum Limit.
                    return false;
                }

                if (Convert.ToInt32(revqty) > Convert.ToInt32(qty))
                {
                    ErrorMessage = EC_PlaceOrderView.FRONTEND_RESERVEDQTY_LESSGREATEQ_QTY;//Reveal Quantity should be less than / equal to quantity.
                    return false;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, LogLevelType.FILELOG_EVENTLOG, "VaildateRevealQuantity");

                ErrorMessage = EC_PlaceOrderView.FRONTEND_RESERVEDQTY_INVALID_DATA;  //Invalid Reveal Quantity Data containing Alphabets / Special Symbols.
                return false;
            }
            return true;
        }

        /// <summary>
        /// Resolves a scrip code's segment, decimals and lot. It then checks quantity and reveal
        /// quantity against the lot and the matching exchange connection. Any conversion failure or
        /// lookup exception is caught and reported as a scrip-details error.
        /// </summary>
        public static bool VaildateScripDetails(string scode, string qty, string revqty, ref string ErrorMessage)
        {
            try
            {
                // The code text is parsed with Convert.ToInt64, so non-numeric text throws and
                // goes to the catch.
                if (!CommonFunctions.ValidScripOrNot(Convert.ToInt64(scode)))
                {
                    //Invalid scrip code with respect to market.
                    ErrorMessage = EC_MarketWatchView.FRONTEND_INVALID_SCICODE;
                    return false;
                }

                // These assignments happen only after the scrip passes ValidScripOrNot, and they
                // stay set even when a later check in this method fails.
                segmentName = CommonFunctions.GetSegmentID(Convert.ToInt64(scode));
                decimalPoint = CommonFunctions.GetDecimal(Convert.ToInt32(scode), "common", segmentName);
                scripcode = Convert.ToInt64(scode);

                int Strategy = 0;

                // Segment names are matched as exact uppercase strings. Strategy starts at 0, so
                // for DERIVATIVE or CURRENCY only a found entry with StrategyID -1 leaves IsSpread
                // unchanged. Any other outcome, including a missing entry or a null dictionary,
                // sets it to true. Other segments do not touch it.
                if (segmentName != "EQUITY")
                {
                    if (segmentName == "DERIVATIVE")
                    {
                        if (scripcode != 0 && scripcode > 0)
                        {
                            if (MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO != null &&
                              MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.ContainsKey(scripcode))
                            {
                                Strategy = MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[scripcode].StrategyID;
                            }

                            if (Strategy != -1)
                                IsSpread = true;
                        }
                    }
                    else
                    {
                        if (segmentName == "CURRENCY")
                        {
                            if (scripcode != 0 && scripcode > 0)
                            {
                                if (MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO != null &&
                                  MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.ContainsKey(scripcode))
                                {
                                    Strategy = MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[scripcode].StrategyID;
                                }

                                if (Strategy != -1)
                                    IsSpread = true;
                            }
                        }
                    }
                }

                /*Market Lot Validation          */
                string strMarketLot = CommonFunctions.GetMarketLot(Convert.ToInt64(scode));
                // A lot of 0 fails the scrip rather than dividing by zero. For example, with lot
                // 50, qty "125" leaves 25 and fails.
                if (Convert.ToInt32(strMarketLot) != 0)
                {
                    if ((Convert.ToInt32(qty) % Convert.ToInt32(strMarketLot)) != 0)
                    {
                        ErrorMessage = EC_PlaceOrderView.FRONTEND_BUYQTY_MULTIPLIER_OF_LOTSIZE;//"Quantity should be multiple of Lot-Size.";
                        return false;
                    }
                }
                else
                {
                    ErrorMessage = EC_PlaceOrderView.FRONTEND_QTY_LOT_SIZE_INVALID;//"Lot size should not be zero Please Enter valid Scripcode.";
                    return false;
                }

                // A reveal quantity of 0 skips the lot test. A non-zero reveal must also be a lot
                // multiple, so with lot 50 a reveal of 75 fails.
                if (Convert.ToInt32(revqty) != 0)
                {
                    if ((Convert.ToInt32(revqty) % Convert.ToInt32(strMarketLot)) != 0)
                    {
                        ErrorMessage = EC_PlaceOrderView.FRONTEND_RESERVEDQTY_MULTIPLIER_OF_LOTSIZE;//"Reveal Quantity should be multiple of Lot-Size.";
                        return false;
                    }
                }

                // Connection checks run only while logged in, so before login they all pass.
                // EQUITY and DERIVATIVE both depend on IsEqConnected, each with its own message;
                // segment names other than the four listed are not checked.
                if (ViewModelBaseObj.IsLoggedIN)
                {
                    if (!ViewModelBaseObj.IsEqConnected && segmentName == "EQUITY")
                    {
                        ErrorMessage = EC_MarketWatchView.CONNECTION_NOT_AVAILABLE;
                        return false;
                    }

                    if (!ViewModelBaseObj.IsEqConnected && segmentName == "DERIVATIVE")
                    {
                        ErrorMessage = EC_PlaceOrderView.FRONTEND_ORDER_EXCHANGE_NOT_CONNECTED;
                        return false;
                    }

                    if (!ViewModelBaseObj.IsCurrConnected && segmentName == "CURRENCY")
                    {
                        ErrorMessage = EC_PlaceOrderView.FRONTEND_ORDER_CURRENCY_NOT_CONNECT;
                        return false;
                    }

                    if (!ViewModelBaseObj.IsCOMConnected && segmentName == "COMMODITY")
                    {
                        ErrorMessage = EC_PlaceOrderView.FRONTEND_ORDER_COMMODITY_NOT_CONNECTED;
                        return false;
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, LogLevelType.FILELOG_EVENTLOG, "VaildateScripDetails");
                // Any exception, including a bad number in qty or revqty, is reported with this
                // single scrip-details message.
                ErrorMessage = EC_MarketWatchView.ERROR_VALIDATION_SCRIP_DETAILS;//"Error while validating Scrip. Please enter a valid Scripcode.";
                return false;
            }
            return true;
        }

        /// <summary>
        /// Rejects weightage text that has a minus sign, more than one point, more than 11
        /// characters, or a point with nothing after it. Other text is accepted here.
        /// </summary>
        public static bool ValidateWeightage(string weightage, ref string ErrorMessage)
        {
            // The pattern "." matches any single character, so the checks run for every non-empty
            // string and an empty string returns true. A null weightage throws an
            // ArgumentNullException from Regex.IsMatch.
            if (Regex.IsMatch(weightage, "."))
            {
                int specialSymbolCount = 0;
                string WeightageIntegerPart = string.Empty;
                specialSymbolCount = weightage.Count(f => f == '-');
                if (specialSymbolCount > 0)
                {
                    ErrorMessage = EC_PlaceOrderView.FRONTEND_WEIGHT_VALID_VALUE;
                    return false;
                }
                specialSymbolCount = weightage.Count(f => f == '.');
                if (specialSymbolCount > 1)
                {
                    ErrorMessage = EC_PlaceOrderView.FRONTEND_WEIGHT_VALID_VALUE;
                    return false;
                }

                // The length count includes the point, so "12345678.12" at 11 characters passes
                // and one more character fails.
                if (weightage.Length > 11)
                {
                    ErrorMessage = EC_PlaceOrderView.FRONTEND_WEIGHT_VALID_VALUE;
                    return false;
                }

                specialSymbolCount = weightage.Count(f => f == '.');
                if (specialSymbolCount == 1)
                {
                    // WeightageIntegerPart holds the text from the point to the end, point
                    // included. A length of 1 means nothing follows the point, so "12." fails and
                    // "12.5" passes.
                    WeightageIntegerPart = weightage.Substring(weightage.IndexOf('.'), (weightage.Length - weightage.IndexOf('.')));
                    if (WeightageIntegerPart.Length == 1)
                    {
                        ErrorMessage = EC_PlaceOrderView.FRONTEND_WEIGHT_VALID_VALUE;
                        return false;
                    }
                }
            }
            return true;
        }

        #endregion Model Validation
    }
}
