/*
 * Static validators for order-entry fields. Each takes raw strings from a screen or a batch row
 * and reports through a bool plus the two ref strings ErrorMessage and MessageCategory, which
 * callers read to show a message. Most checks parse the scrip code to a long, index
 * objScripMasterDictAll with it, and branch on the scrip's segment number, precision, tick size or
 * strategy id. The methods cover trigger price, market price availability, market protection
 * percentage, client type and ID, CP code, retention, order type and some session or limit flags.
 * Most return at the first failed rule, and several write a message while still returning true, so
 * callers need both outputs. The CP code validator can also rewrite the caller's client type and
 * CP code, and it can open a confirmation dialog.
 */
using CommonFrontEnd.Global;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel.Profiling;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using static CommonFrontEnd.SharedMemories.Limit;
using static CommonFrontEnd.SharedMemories.MasterSharedMemory;
using static CommonFrontEnd.Common.Enumerations.Order;

namespace CommonFrontEnd.Common
{
    public abstract partial class Validations
    {
        /// <summary>
        /// The market type is compared through its string-value attribute, while the two stop types
        /// are compared by enum member name, so callers must pass whichever form each check
        /// expects. ErrorMessageCategory is the category that some branches use in place of
        /// CPDisplayMessage.
        /// </summary>
        private static string MarketOrderType => OrderType.MARKET.GetStringValue();
        private static string StopLimitOrderType => OrderType.STOPLIMIT.ToString();
        private static string StopMarketOrderType => OrderType.STOPMARKET.ToString();
        private static string ErrorMessageCategory => ErrorMessage.GetStringValue();

        /// <summary>
        /// Only market orders are checked. The scrip must yield a price to submit, or, on the other
        /// path, legs 1 and 2 of its spread details must both have a current price. Any other order
        /// type passes without a lookup.
        /// </summary>
        public static bool ValidatePriceAdditionalMarketpicture(string scode, string Segment, string BuySellIndicator, string OrderAction, string rate, string OrderType, ref string ErrorMessage, ref string MessageCategory)
        {
            bool retValue = true;
            long scripCode = 0;
            // If scode does not parse, scripCode stays 0 and that code is used for both lookups
            // below.
            long.TryParse(scode, out scripCode);

            try
            {
                if (OrderType == MarketOrderType)
                {
                    long Pricerate = 0;
                    // GetSegment turns the segment text into the number passed to
                    // GetComplexInstrumentType and GetSpreadLegDetails.
                    int segment = GetSegment(Segment);

                    // A result of 1 takes the path that asks GetPriceToSubmitMarket for a single
                    // price. Any other value goes to the leg-by-leg check.
                    int retValue1 = GetComplexInstrumentType(scripCode, segment);
                    if (retValue1 == 1)
                    {
                        Pricerate = GetPriceToSubmitMarket(scripCode, BuySellIndicator, false);
                        // NOVALUE_INT marks that no price is available, so the market order is
                        // refused with the market-order message.
                        if (Pricerate == NOVALUE_INT)
                        {
                            ErrorMessage = ErrorMessageForMarketOrder.ToString();
                            MessageCategory = CPDisplayMessage.ToString();
                            retValue = false;
                            return retValue;
                        }
                    }
                    else
                    {
                        // Every slot is filled with a new SpreadLegInfo before the call, so
                        // GetSpreadLegDetails gets no null entries. Indexes 1 and 2 are read
                        // below, so SpreadLegList must have at least three entries.
                        SpreadLegInfo[] SpreadObj = new SpreadLegInfo[Limit.SpreadLegList.Length];
                        for (int i = 0; i < Limit.SpreadLegList.Length; i++)
                            SpreadObj[i] = new SpreadLegInfo();
                        GetSpreadLegDetails(scripCode, segment, BuySellIndicator, OrderAction, ref SpreadObj);

                        // Legs are checked at index 1 and then index 2, so only the first leg with
                        // a zero price is reported. The message is LegNoValue, then the leg's
                        // scrip id, then an opening parenthesis and the leg's code.
                        if (SpreadObj[1].CurrPricePaisa == 0)
                        {
                            ErrorMessage = LegNoValue.ToString() + SpreadObj[1].ScripIdLeg + "(" + SpreadObj[1].ScripCodeLeg.ToString();
                            MessageCategory = CPDisplayMessage.ToString();
                            retValue = false;
                            return retValue;
                        }
                        if (SpreadObj[2].CurrPricePaisa == 0)
                        {
                            ErrorMessage = LegNoValue.ToString() + SpreadObj[2].ScripIdLeg + "(" + SpreadObj[2].ScripCodeLeg.ToString();
                            MessageCategory = CPDisplayMessage.ToString();
                            retValue = false;
                            return retValue;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, ClassName.ToString());
            }
            return retValue;
        }
        /// <summary>
        /// Batch-load form of the trigger check. Only stop-limit and stop-market orders are tested,
        /// and only for presence, numeric parse, dot count and separator placement, with no range
        /// or tick-size rules. Any other order type returns true at once.
        /// </summary>
        public static bool ValidateTriggerPriceForBatchLoad(string scode, string TrgRate, string OrderType, ref string ErrorMessage)
        {
            bool retValue = true;

            if (OrderType == StopLimitOrderType || OrderType == StopMarketOrderType)
            {
                long scripCode = 0; int lPrecision = 0;
                // An empty or null trigger gets the limit-exceeded message, the same one
                // ValidateTriggerPrice1 uses for this case.
                if (string.IsNullOrEmpty(TrgRate))
                {
                    ErrorMessage = ErrorMessageTriggerPriceLimitExceeded.GetStringValue();
                    return false;
                }
                long.TryParse(scode, out scripCode);

                double objScripInfo_TickSize = objScripMasterDictAll[scripCode].TickSize;
                lPrecision = objScripMasterDictAll[scripCode].Precision;
                int lDotCount = 0;
                double lTriggerPrice = 0; double lTriggerPaise = 0;
                bool triggerUI = double.TryParse(TrgRate, out lTriggerPrice);
                if (triggerUI == false)
                {
                    ErrorMessage = ErrorMessageTriggerPriceWrongFormat.GetStringValue();
                    return false;
                }
                lTriggerPaise = lTriggerPrice;
                // Dot counting and the separator checks use the trimmed text, while
                // double.TryParse above saw the untrimmed value.
                TrgRate = TrgRate?.TrimStart().TrimEnd();
                lDotCount = TrgRate.Count(c => c == '.');
                if (lDotCount > 1)
                {
                    ErrorMessage = ErrorMessageTriggerPriceMultipleDecimalPoints.GetStringValue();
                    return false;
                }
                // All three conditions must hold, so only text that both starts and ends with the
                // separator is refused. A separator that appears only in the middle passes this
                // check.
                if (TrgRate.Contains(CommaSeparater.GetStringValue()) && TrgRate.StartsWith(CommaSeparater.GetStringValue()) && TrgRate.EndsWith(CommaSeparater.GetStringValue()))
                {
                    ErrorMessage = ErrorMessageTriggerPriceWrongFormat.GetStringValue();
                    return false;
                }
                if (TrgRate.Contains(DecimalSeparater.GetStringValue()) && TrgRate.StartsWith(DecimalSeparater.GetStringValue()) && TrgRate.EndsWith(DecimalSeparater.GetStringValue()))
                {
                    ErrorMessage = ErrorMessageTriggerPriceWrongFormat.GetStringValue();
                    return false;
                }
            }
            return retValue;
        }
        /// <summary>
        /// Full trigger-price check for stop-limit and stop-market orders. It covers format,
        /// decimal places against the scrip's precision, a range against MAXRATELIMIT, and a
        /// multiple of the tick size. InPaise 'P' means TrgRate is already scaled; any other value,
        /// 'R' by default, multiplies it by 10 to the power of Precision. Other order types return
        /// true without checks.
        /// </summary>
        public static bool ValidateTriggerPrice1(string scode, string TrgRate, string OrderType, ref string ErrorMessage, ref string MessageCategory, char InPaise = 'R')
        {
            bool retValue = true;  string lStrAfterDot = string.Empty;

            if (OrderType == StopLimitOrderType || OrderType == StopMarketOrderType)
            {
                long scripCode = 0; int lPrecision = 0;
                // An empty trigger is refused before the scrip lookup, so the code never has to
                // exist for this case.
                if (string.IsNullOrEmpty(TrgRate))
                {
                    ErrorMessage = ErrorMessageTriggerPriceLimitExceeded.GetStringValue();
                    MessageCategory = CPDisplayMessage.ToString();
                    return false;
                }
                long.TryParse(scode, out scripCode);

                // The tick size is read here and used only by the final multiple-of-tick check.
                double objScripInfo_TickSize = objScripMasterDictAll[scripCode].TickSize;
                lPrecision = objScripMasterDictAll[scripCode].Precision;
                int lDotCount = 0;
                double lTriggerPrice = 0; double lTriggerPaise = 0; long lTriggerTick = 0;

                bool triggerUI = double.TryParse(TrgRate, out lTriggerPrice);
                if (triggerUI == false)
                {
                    ErrorMessage = ErrorMessageTriggerPriceWrongFormat.GetStringValue();
                    MessageCategory = CPDisplayMessage.ToString();
                    return false;
                }

                // In the 'P' path the trigger is already scaled and is stored as is for the
                // tick-size check at the end.
                if (InPaise == 'P')
                {
                    lTriggerPaise = lTriggerPrice;
                    lTriggerTick = Convert.ToInt64(lTriggerPaise);
                }
                else
                {
                    // Example with Precision 2: "12.35" becomes 1235.0 and lTriggerTick becomes
                    // 1235. Convert.ToInt64 rounds to the nearest whole number, so a product such
                    // as 1234.9999 from floating-point error still gives 1235.
                    lTriggerPaise = Convert.ToDouble(lTriggerPrice * (Math.Pow(10.0, lPrecision)));
                    lTriggerTick = Convert.ToInt64(lTriggerPaise);
                }

                TrgRate = TrgRate?.TrimStart().TrimEnd();
                lDotCount = TrgRate.Count(c => c == '.');
                if (lDotCount > 1)
                {
                    ErrorMessage = ErrorMessageTriggerPriceMultipleDecimalPoints.GetStringValue();
                    MessageCategory = CPDisplayMessage.ToString();
                    return false;
                }
                if (TrgRate.Contains(CommaSeparater.GetStringValue()) && TrgRate.StartsWith(CommaSeparater.GetStringValue()) && TrgRate.EndsWith(CommaSeparater.GetStringValue()))
                {
                    ErrorMessage = ErrorMessageTriggerPriceWrongFormat.GetStringValue();
                    MessageCategory = CPDisplayMessage.ToString();
                    return false;
                }
                if (TrgRate.Contains(DecimalSeparater.GetStringValue()) && TrgRate.StartsWith(DecimalSeparater.GetStringValue()) && TrgRate.EndsWith(DecimalSeparater.GetStringValue()))
                {
                    ErrorMessage = ErrorMessageTriggerPriceWrongFormat.GetStringValue();
                    MessageCategory = CPDisplayMessage.ToString();
                    return false;
                }

                // For scrips with no strategy (statergyID -1) outside NEquity, minus signs are
                // counted, with lDotCount reused as the counter. More than one '-' is refused, and
                // a single '-' is refused when the text starts with DecimalSeparater.
                if (objScripMasterDictAll[scripCode].statergyID == -1 && objScripMasterDictAll[scripCode].segmentNo != (int)ScripSegment.NEquity)
                {
                    lDotCount = TrgRate.Count(c => c == ('-'));
                    if (lDotCount > 1)
                    {
                        ErrorMessage = ErrorMessageTriggerPriceWrongFormat.GetStringValue();
                        MessageCategory = CPDisplayMessage.ToString();
                        return false;
                    }
                    if (lDotCount == 1)
                    {
                        if (TrgRate.StartsWith(DecimalSeparater.GetStringValue()))
                        {
                            ErrorMessage = ErrorMessageTriggerPriceWrongFormat.GetStringValue();
                            MessageCategory = CPDisplayMessage.ToString();
                            return false;
                        }
                    }
                }
                lPrecision = objScripMasterDictAll[scripCode].Precision;
                lDotCount = TrgRate.Count(c => c == '.');
                if (lDotCount == 1)
                {
                    // lStrAfterDot includes the dot, so its length is one more than the number of
                    // decimals typed. "12.35" gives ".35" (length 3), which Precision 2 allows;
                    // "12.355" gives ".355" (length 4), which it refuses. Precision 4 allows up to
                    // four decimals, and other precisions get no decimal-places check.
                    lStrAfterDot = TrgRate.Substring(TrgRate.IndexOf('.'), TrgRate.Length - TrgRate.IndexOf('.'));
                    if (lStrAfterDot.Length > 3 && lPrecision == 2)
                    {
                        ErrorMessage = ErrorMessageTriggerPriceTwoDecimalPoints.GetStringValue();
                        MessageCategory = CPDisplayMessage.ToString();
                        return false;
                    }
                    if (lStrAfterDot.Length > 5 && lPrecision == 4)
                    {
                        ErrorMessage = ErrorMessageTriggerPriceFourDecimalPoints.GetStringValue();
                        MessageCategory = CPDisplayMessage.ToString();
                        return false;
                    }
                }
                // Strategy scrips and NEquity scrips may carry a negative trigger and only need to
                // lie within plus or minus MAXRATELIMIT. All others must be above zero and at most
                // MAXRATELIMIT. Both compare the scaled value, so MAXRATELIMIT is in the same
                // units as lTriggerPaise, and the precision branches differ only in which message
                // they set.
                if (objScripMasterDictAll[scripCode].statergyID != -1 || objScripMasterDictAll[scripCode].segmentNo == (int)ScripSegment.NEquity)
                {
                    if (lPrecision == 4)
                    {

                        if (Convert.ToDouble(lTriggerPaise) > MAXRATELIMIT || (Convert.ToDouble(lTriggerPaise) < -MAXRATELIMIT))
                        {
                            ErrorMessage = ErrorMessageTriggerPriceInFourDecimal.GetStringValue();
                            MessageCategory = CPDisplayMessage.ToString();
                            return false;
                        }
                    }
                    else
                    {
                        if (Convert.ToDouble(lTriggerPaise) > MAXRATELIMIT || (Convert.ToDouble(lTriggerPaise) < -MAXRATELIMIT))
                        {
                            ErrorMessage = ErrorMessageTriggerPriceInTwoDecimal.GetStringValue();
                            MessageCategory = CPDisplayMessage.ToString();
                            return false;
                        }
                    }
                }
                else
                {
                    // Zero is refused here, so "0" or "0.00" fails even though it parses.
                    if (lTriggerPaise <= 0)
                    {
                        ErrorMessage = ErrorMessageTriggerPriceNotZero.GetStringValue();
                        MessageCategory = CPDisplayMessage.ToString();
                        return false;
                    }
                    if (lPrecision == 4)
                    {
                        if (lTriggerPaise > MAXRATELIMIT)
                        {
                            ErrorMessage = ErrorMessageTriggerPriceInFourDecimal.GetStringValue();
                            MessageCategory = CPDisplayMessage.ToString();
                            return false;
                        }
                    }
                    else
                    {
                        if (lTriggerPaise > MAXRATELIMIT)
                        {
                            ErrorMessage = ErrorMessageTriggerPriceInTwoDecimal.GetStringValue();
                            MessageCategory = CPDisplayMessage.ToString();
                            return false;
                        }
                    }
                }
                // The remainder is taken on the scaled whole value, so tick size is in those same
                // units. With tick size 5, 1235 passes and 1233 fails. A tick size of zero or less
                // skips the check.
                if (objScripInfo_TickSize > 0)
                {
                    if (objScripInfo_TickSize != 0)
                    {
                        if (!((lTriggerTick % objScripInfo_TickSize) == 0))
                        {
                            ErrorMessage = ErrorMessageTriggerPriceNotAsperTickSize.GetStringValue();
                            MessageCategory = CPDisplayMessage.ToString();
                            return false;
                        }
                    }
                }
            }
            return retValue;
        }
        /*****Method to validate Market protection percentage in UI ******/
        public static bool ValidateMarketProtectionPercentageUI(string scripCode, string MarketProtectionPercent, ref string ErrorMessage, ref string MessageCategory)
        {
            /*Method Description : Scripcode ,marketprotectionvalue from UI and errormessage are passed as IPs*/
            /*                   : if marketprotection entered satisfies the conditions list specified then errormessage will be returned*/
            bool retValue = true;
            decimal lMarketProtection = 0;

            try
            {
                // The first three rules form one chain, so only the first failure among separator
                // placement, decimal parse and upper limit is reported. The decimal-places rule
                // below runs anyway and overwrites any earlier message.
                if (!string.IsNullOrEmpty(MarketProtectionPercent))
                {
                    if (MarketProtectionPercent.Contains(CommaSeparater.GetStringValue()) && MarketProtectionPercent.StartsWith(CommaSeparater.GetStringValue()) && MarketProtectionPercent.EndsWith(CommaSeparater.GetStringValue()))
                    {
                        ErrorMessage = ErrorMessageMarketProtectionPercentWrongFormat.ToString();
                        MessageCategory = CPDisplayMessage.ToString();
                        retValue = false;
                    }
                    else if (MarketProtectionPercent.Contains(DecimalSeparater.GetStringValue()) && MarketProtectionPercent.StartsWith(DecimalSeparater.GetStringValue()) && MarketProtectionPercent.EndsWith(DecimalSeparater.GetStringValue()))
                    {
                        ErrorMessage = ErrorMessageMarketProtectionPercentWrongFormat.ToString();
                        MessageCategory = CPDisplayMessage.ToString();
                        retValue = false;
                    }
                    else if (!decimal.TryParse(MarketProtectionPercent, out lMarketProtection))
                    {
                        ErrorMessage = ErrorMessageMarketProtectionPercentWrongFormat.ToString();
                        MessageCategory = CPDisplayMessage.ToString();
                        retValue = false;
                    }
                    else if (Convert.ToDecimal(MarketProtectionPercent) * 100 > 9999)
                    {
                        ErrorMessage = ErrorMessageMarketProtectionPercentLimitExceeded.ToString();
                        MessageCategory = CPDisplayMessage.ToString();
                        retValue = false;
                    }
                    // Counts everything after the first DecimalSeparater, so three or more
                    // characters there fail with the two-decimal message even if an earlier rule
                    // already failed.
                    if (MarketProtectionPercent.Contains(DecimalSeparater.GetStringValue()) && MarketProtectionPercent.Substring(MarketProtectionPercent.IndexOf(DecimalSeparater.GetStringValue()) + 1).Length > 2)
                    {
                        ErrorMessage = ErrorMessageMarketProtectionPercentTwoDecimalPoints.ToString();
                        MessageCategory = CPDisplayMessage.ToString();
                        retValue = false;
                    }
                }
                else
                {
                    // An empty or null percentage is refused rather than given a default.
                    ErrorMessage = ErrorMessageMarketProtectionPercentEmpty.ToString();
                    MessageCategory = CPDisplayMessage.ToString();
                    retValue = false;
                }

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, ClassName.ToString());
            }
            return retValue;
        }
        /// <summary>
        /// Checks the client type in order. It must be present, then one of CLIENT, OWN, SPLCLI or
        /// INST after ToUpper, then consistent with the client ID. OWN must pair with OWN: an OWN
        /// type with another ID, or an OWN ID with another type, is refused, and the two cases use
        /// different messages and categories.
        /// </summary>
        public static bool ValidateClientType1(string Clienttype, string clientID, ref string ErrorMessage, ref string MessageCategory)
        {
            /*To validate Clienttype */
            if (string.IsNullOrEmpty(Clienttype))
            {
                ErrorMessage = ErrorMessageClientTypeEmpty.GetStringValue();
                MessageCategory = CPDisplayMessage.GetStringValue();
                return false;
            }
            else if (!Clienttype.ToUpper().Equals(ClientTypes.CLIENT.ToString()) 
                && !Clienttype.ToUpper().Equals(ClientTypes.OWN.ToString()) 
                && !Clienttype.ToUpper().Equals(ClientTypes.SPLCLI.ToString())
              && !Clienttype.ToUpper().Equals(ClientTypes.INST.ToString()))
            {
                ErrorMessage = ErrorMessageClientTypeValidRangeCheck.GetStringValue();
                MessageCategory = CPDisplayMessage.GetStringValue();
                return false;
            }
            /*InstVsClient*/
            else if (Clienttype.ToUpper() == ClientTypes.OWN.ToString() && clientID.ToUpper() != ClientTypes.OWN.ToString())
            {
                MessageCategory = ErrorMessageCategory;
                ErrorMessage = ErrorMessageInstVsClient.GetStringValue();
                return false;
            }
            else if (Clienttype.ToUpper() != ClientTypes.OWN.ToString() && clientID.ToUpper() == ClientTypes.OWN.ToString())
            {
                MessageCategory = CPDisplayMessage.GetStringValue();
                ErrorMessage = ErrorMessageInstVsClientClientType.GetStringValue();
                return false;
            }
            return true;
        }

        /// <summary>
        /// Only INST client types are checked. A scrip code from 600000 up to 699999 sets the
        /// invalid-instrument-segment message with the CPSubWin category, but the method returns
        /// true in every case, so callers must read ErrorMessage to see it. An unparsable code
        /// becomes 0 and sets nothing.
        /// </summary>
        public static bool ValidateClientTypeBussinessValidation(string Scode, string Clienttype, string clientID, ref string ErrorMessage, ref string MessageCategory)
        {
            long ScripCode = 0;
            long.TryParse(Scode, out ScripCode);
            if (!string.IsNullOrEmpty(Clienttype) && (Clienttype.Trim().ToUpper() == ClientTypes.INST.ToString().Trim().ToUpper()))
            {
                if (ScripCode >= 600000 && ScripCode < 700000)
                {
                    ErrorMessage = ErrorMessageClientTypeInvalidInstSeg.GetStringValue();
                    MessageCategory = CPSubWin.GetStringValue();
                }
            }
            return true;
        }
        public static bool ValidateAuctionLimits(ref string ErrorMessage, ref string MessageCategory)
        {
            // Only the first g_Limit entry is used. NetValue is divided by 100000 and formatted to
            // two places, and the resulting text is compared, so any value that rounds to zero
            // fails. For example, 300 gives 0.003, shown as "0.00", and is refused, while 100000
            // gives "1.00" and passes.
            string strNetValue = string.Format("{0:n2}", Limit.g_Limit[0].NetValue / 100000.0);
            if (strNetValue == "0.00")
            {
                ErrorMessage = ErrorMessageAuctionLimitForNOD.GetStringValue();
                MessageCategory = CPDisplayMessage.GetStringValue();
                return false;
            }
            return true;
        }
        /// <summary>
        /// Rules run in this order and the first failure wins: non-empty, no pipe character, at
        /// most ten characters, no space. For example, "AB|C D" fails on the pipe rule before the
        /// space is checked, and an eleven-character ID without pipes or spaces fails on length.
        /// </summary>
        public static bool ValidateClientID1(string client, ref string ErrorMessage, ref string MessageCategory)
        {
            //To validate ClientID
           
            if (string.IsNullOrEmpty(client))
            {
                ErrorMessage = ErrorMessageClientIDInvalid.GetStringValue();
                MessageCategory = CPDisplayMessage.GetStringValue();
                return false;
            }

            int iCharCount = client.Count(c => c == StringConstants.PIPE);
            if (iCharCount > 0)
            {
                ErrorMessage = ErrorMessageClientIDCannotBePipe.GetStringValue();
                MessageCategory = CPDisplayMessage.GetStringValue();
                return false;
            }
            if (client.Length > 10)
            {
                ErrorMessage = ErrorMessageClientIDLength.GetStringValue();
                MessageCategory = CPDisplayMessage.GetStringValue();
                return false;
            }
            int iCharCountSpace = client.Count(c => c == StringConstants.SPACE);
            if (iCharCountSpace > 0)
            {
                ErrorMessage = ErrorMessageClientIDCannotBeSpace.GetStringValue();
                MessageCategory = CPDisplayMessage.GetStringValue();
                return false;
            }
            return true;
            
            
        }
        /// <summary>
        /// Nothing is reported for an ID matching StringConstants.OWN after ToUpper. For other IDs,
        /// the result of CheckBow_ClientMaster picks the message: 0, 2 and 3 each set their own,
        /// and any other result leaves ErrorMessage and MessageCategory unchanged. The method
        /// returns nothing, so callers detect failure from the message.
        /// </summary>
        public static void ValidateBOWClientId(string Client, ref string ErrorMessage, ref string MessageCategory)
        {
            int iScripSegment = 0;
            if (Client.ToUpper() == StringConstants.OWN)
            {
            }
            else
            {

                iScripSegment = CheckBow_ClientMaster(Client);
                switch (iScripSegment)
                {
                    case 0:
                        ErrorMessage = ErrorMessageBOW_ClientId0.GetStringValue();
                        MessageCategory = CPDisplayMessage.GetStringValue();
                        break;
                    case 2:
                        ErrorMessage = ErrorMessageBOW_ClientId2.GetStringValue();
                        MessageCategory = CPDisplayMessage.GetStringValue();
                        break;
                    case 3:
                        ErrorMessage = ErrorMessageBOW_ClientId3.GetStringValue();
                        MessageCategory = CPDisplayMessage.GetStringValue();
                        break;
                }
            }
        }
        /// <summary>
        /// The OWN comparison here is exact and case-sensitive, unlike in ValidateClientType1. On
        /// success the message from ValidateClientInList is still passed back, with
        /// ErrorMessageCategory, so a non-empty message can accompany a true result.
        /// </summary>
        public static bool ValidateClientIDWithClientMaster1(string client, string Clienttype, ref string ErrorMessage, ref string MessageCategory)
        {
            if (Clienttype != StringConstants.OWN)
            {
                //To validate Client Id with Client Master
                string strErrMsgApproved = string.Empty;
                if (CommonFunctions.ValidateClientInList(client, ref strErrMsgApproved))
                {
                    ErrorMessage = strErrMsgApproved;
                    MessageCategory = ErrorMessageCategory;
                    return true;
                }
                else
                {
                    ErrorMessage = strErrMsgApproved;
                    MessageCategory = CPDisplayMessage.GetStringValue();
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Always returns true and writes neither ref parameter.
        /// </summary>
        public static bool ValidateClientTypeVsClientIDBusiness(string client, string Clienttype, ref string ErrorMessage, ref string MessageCategory)
        {
            return true;
        }
        /// <summary>
        /// ErrorMessage is also an input. A caller can put the NEquity enum name there to mark the
        /// order, and it is moved to strErrMsg and cleared before any rule runs. Every rule failure
        /// uses the retention-empty message. A null ret throws on trimming, and the catch turns
        /// that into the retention-invalid message.
        /// </summary>
        public static bool ValidateRetention1(string OrderType, string ret, ref string ErrorMessage, ref string MessageCategory, char IsBatchLoad = 'N')
        {
            try
            {
                string strErrMsg = string.Empty;
                if (ErrorMessage == Enumerations.Order.ScripSegment.NEquity.ToString() || ErrorMessage == ScripSegment.NEquity.ToString())
                {
                    strErrMsg = ErrorMessage;
                    ErrorMessage = string.Empty;
                }
                ret = ret.TrimStart().TrimEnd();
                if (string.IsNullOrEmpty(ret))
                {
                    ErrorMessage = ErrorMessageRetentionEmpty.GetStringValue();
                    MessageCategory = ErrorMessageCategory;
                    return false;
                }

                // A stop-market order may not use the retention value whose name equals
                // ScripSegment.NEquity.
                if (OrderType == StopMarketOrderType && (ret.ToUpper() == ScripSegment.NEquity.ToString()))
                {
                    ErrorMessage = ErrorMessageRetentionEmpty.GetStringValue();
                    MessageCategory = CPDisplayMessage.GetStringValue();
                    return false;
                }
                if ((strErrMsg == ErrorMessageIOC.ToString()) && (ret.ToUpper() == ErrorMessageEOS.ToString()))
                {
                    ErrorMessage = ErrorMessageRetentionEmpty.GetStringValue();
                    MessageCategory = CPDisplayMessage.GetStringValue();
                    return false;
                }

                // When the caller marked the order with the NEquity name, that same retention
                // value is refused whatever the order type.
                if (strErrMsg == ScripSegment.NEquity.ToString() && (ret.ToUpper() == ScripSegment.NEquity.ToString()))
                {
                    ErrorMessage = ErrorMessageRetentionEmpty.GetStringValue();
                    MessageCategory = CPDisplayMessage.GetStringValue();
                    return false;
                }
                // Batch rows must use one of five retention names, compared against the uppercased
                // input: ErrorMessageDAY, ErrorMessageGTD, the NEquity name, ErrorMessageGTC and
                // ErrorMessageEOS.
                if (IsBatchLoad == 'Y')
                {
                    if (ret.ToUpper() != ErrorMessageDAY.ToString() && ret.ToUpper() != ErrorMessageGTD.ToString() 
                        && ret.ToUpper() != ScripSegment.NEquity.ToString() && ret.ToUpper() != ErrorMessageGTC.ToString() 
                        && ret.ToUpper() != ErrorMessageEOS.ToString())
                    {
                        ErrorMessage = ErrorMessageRetentionEmpty.GetStringValue();
                        MessageCategory = CPDisplayMessage.GetStringValue();
                        return false;
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, ClassName.ToString());
                ErrorMessage = ErrorMessageRetentionInvalid.GetStringValue();
                MessageCategory = CPDisplayMessage.GetStringValue();
                return false;
            }
            return true;
        }

        /// <summary>
        /// Only NEquity, NDerivatives and NCommodity scrips are checked: a CLIENT or OWN client
        /// type must come with an empty CP code. Scrips in any other segment pass.
        /// </summary>
        public static bool ValidateCPCodeClientType(string scode, string ClientType, string CPCode, ref string ErrorMessage, ref string MessageCategory, string Batchparameter)
        {
            bool retValue = true;
            long scripCode = 0;
            long.TryParse(scode, out scripCode);
            switch (objScripMasterDictAll[scripCode].segmentNo)
            {
                case (int)ScripSegment.NEquity:
                case (int)ScripSegment.NDerivatives:
                case (int)ScripSegment.NCommodity:
                    if (ClientType.Trim().ToUpper() == ClientTypes.CLIENT.ToString().Trim().ToUpper() || ClientType.Trim().ToUpper() == ClientTypes.OWN.ToString().Trim().ToUpper())
                    {
                        if (!string.IsNullOrEmpty(CPCode))
                        {
                            ErrorMessage = ErrorMessageCPClientClientType.GetStringValue();
                            MessageCategory = CPDisplayMessage.GetStringValue();
                            retValue = false;
                        }
                    }
                    break;
            }
            return retValue;
        }
        /// <summary>
        /// Checks the CP code against the client type for each segment and may change both ref
        /// values. In NEquity, NDerivatives and NCommodity, only the 12-character limit for INST
        /// and SPLCLI applies. In NNewspaper, NForex and NIndices, the limit applies to any client
        /// type, and a missing code for INST or SPLCLI opens a confirmation dialog. Other segments
        /// only get the OWN default.
        /// </summary>
        public static bool ValidateCPCode1(string scode, ref string ClientType, string orderType, ref string CPCode, ref string ErrorMessage, ref string MessageCategory, string screenname)
        {
            // MessageCategory is cleared on entry, so a passing result carries an empty category
            // unless a branch sets one.
            MessageCategory = string.Empty;
            bool retValue = true;
            long scripCode = 0;
            long.TryParse(scode, out scripCode);

            int SegmentNo = objScripMasterDictAll[scripCode].segmentNo;
            // CPCode is a ref parameter, so an empty code comes back to the caller as OWN unless
            // the dialog below sets it.
            bool lCPCodeEmpty = string.IsNullOrEmpty(CPCode);
            if (string.IsNullOrEmpty(CPCode))
            {
                CPCode = StringConstants.OWN;
            }
            switch (SegmentNo)
            {
                case (int)ScripSegment.NEquity:
                case (int)ScripSegment.NDerivatives:
                case (int)ScripSegment.NCommodity:
                    if (!string.IsNullOrEmpty(ClientType) && (ClientType.Trim().ToUpper() == ClientTypes.INST.ToString().Trim().ToUpper() || ClientType.Trim().ToUpper() == ClientTypes.SPLCLI.ToString().Trim().ToUpper()))
                    {
                        // Length is measured after the OWN default above, so an empty code is
                        // judged by the length of StringConstants.OWN.
                        if (CPCode.Length > 12)
                        {
                            ErrorMessage = ErrorMessageCPCodeMaxLength.GetStringValue();
                            MessageCategory = CPDisplayMessage.GetStringValue();
                            return retValue = false;
                        }
                    }
                    break;
                case (int)ScripSegment.NNewspaper:
                case (int)ScripSegment.NForex:
                case (int)ScripSegment.NIndices:
                    if (!string.IsNullOrEmpty(ClientType))
                    {
                        if (CPCode.Length > 12)
                        {
                            ErrorMessage = ErrorMessageCPCodeMaxLength.GetStringValue();
                            MessageCategory = CPDisplayMessage.GetStringValue();
                            return retValue = false;
                        }
                        // A missing code for INST or SPLCLI asks the user. On confirmation the
                        // client type becomes CLIENT, the CP code becomes the INST name, and true
                        // is returned with ErrorMessage still holding the dependent-code message.
                        // Declining returns false.
                        if ((ClientType.Trim().ToUpper() == ClientTypes.INST.ToString().Trim().ToUpper() || ClientType.Trim().ToUpper() == ClientTypes.SPLCLI.ToString().Trim().ToUpper()) && lCPCodeEmpty)
                        {
                            ErrorMessage = ErrorMessageCPCodeDependent.GetStringValue();
                            MessageCategory = CPDisplayMessage.GetStringValue();
                            if (CommonFrontEnd.ViewModel.CustomMessageBoxVM.GetInstance.CPShowMessageDialog(ErrorMessage, MessageCategory, screenname))
                            {
                                ClientType = ClientTypes.CLIENT.ToString().Trim().ToUpper();
                                if (lCPCodeEmpty)
                                    CPCode = ClientTypes.INST.ToString().Trim().ToUpper();
                                return true;
                            }
                            else
                            {
                                MessageCategory = CPDisplayMessage.GetStringValue();
                                return false;
                            }

                        }
                        else if (ClientType.Trim().ToUpper() == ClientTypes.INST.ToString().Trim().ToUpper() || ClientType.Trim().ToUpper() == ClientTypes.SPLCLI.ToString().Trim().ToUpper() && !string.IsNullOrEmpty(CPCode))
                            ClientType = ClientTypes.CLIENT.ToString().Trim().ToUpper();
                    }

                    // Before this break, the else-if above turns INST or SPLCLI into CLIENT when
                    // the original code was given. Because && binds tighter than ||, INST matches
                    // on its own while SPLCLI also needs a code, which after the OWN default is
                    // always non-empty.
                    break;
            }
            return retValue;
        }
        /// <summary>
        /// Batch-load form of the CP code check, with no dialog and no changes to the caller's
        /// values. The OWN default for an empty code applies only inside the NEquity, NDerivatives
        /// and NCommodity branch. All other segments go to default, where INST and SPLCLI are
        /// always refused and OWN must have no code.
        /// </summary>
        public static bool ValidateCPCode1BatchLoad(string scode, string ClientType, string orderType, string CPCode, ref string ErrorMessage, ref string MessageCategory)
        {
            bool retValue = true;
            long scripCode = 0;
            long.TryParse(scode, out scripCode);
            int SegmentNo = objScripMasterDictAll[scripCode].segmentNo;

            switch (SegmentNo)
            {
                case (int)ScripSegment.NEquity:
                case (int)ScripSegment.NDerivatives:
                case (int)ScripSegment.NCommodity:

                    bool lCPCodeEmpty = string.IsNullOrEmpty(CPCode);
                    if (string.IsNullOrEmpty(CPCode))
                    {
                        CPCode = StringConstants.OWN;
                    }
                    if (!string.IsNullOrEmpty(ClientType) && (ClientType.Trim().ToUpper() == ClientTypes.INST.ToString().Trim().ToUpper() || ClientType.Trim().ToUpper() == ClientTypes.SPLCLI.ToString().Trim().ToUpper()))
                    {
                        if (CPCode.Length > 12)
                        {
                            ErrorMessage = ErrorMessageCPCodeMaxLength.GetStringValue();
                            MessageCategory = CPDisplayMessage.GetStringValue();
                            return retValue = false;
                        }
                    }
                    // OWN with any CP code given in the row is refused. lCPCodeEmpty is used
                    // because CPCode itself was replaced by the default above.
                    if (ClientType.Trim().ToUpper() == ClientTypes.OWN.ToString().Trim().ToUpper() && !lCPCodeEmpty)
                    {
                        ErrorMessage = ErrorMessageCPCodeClientID.GetStringValue();
                        MessageCategory = CPDisplayMessage.GetStringValue();
                        return false;
                    }

                    break;
                default:
                    if (!string.IsNullOrEmpty(ClientType))
                    {
                        if (CPCode.Length > 12)
                        {
                            ErrorMessage = ErrorMessageCPCodeMaxLength.GetStringValue();
                            MessageCategory = CPDisplayMessage.GetStringValue();
                            return retValue = false;
                        }
                        // In these segments, INST and SPLCLI are refused in batch even when a code
                        // is present, unlike ValidateCPCode1, which rewrites or confirms them.
                        if (ClientType.Trim().ToUpper() == ClientTypes.INST.ToString().Trim().ToUpper() || ClientType.Trim().ToUpper() == ClientTypes.SPLCLI.ToString().Trim().ToUpper())
                        {
                            ErrorMessage = ErrorMessageCPOrderCodeandClientID.GetStringValue();
                            MessageCategory = CPDisplayMessage.GetStringValue();
                            return false;
                        }
                        if (ClientType.Trim().ToUpper() == ClientTypes.OWN.ToString().Trim().ToUpper() && !string.IsNullOrEmpty(CPCode))
                        {
                            ErrorMessage = ErrorMessageCPCodeClientID.GetStringValue();
                            MessageCategory = CPDisplayMessage.GetStringValue();
                            return false;
                        }
                    }
                    break;
            }
            return retValue;
        }
        /// <summary>
        /// Accepts only names from Enumerations.OrderTypeList, matched against the trimmed,
        /// uppercased input, so only uppercase enum names can ever match.
        /// </summary>
        public static bool ValidateOrderType1(string orderType, ref string ErrorMessage, ref string MessageCategory)
        {
            orderType = orderType?.TrimStart().TrimEnd();

            if (string.IsNullOrEmpty(orderType)) //ordertype is not regex type and as single character is used NUll check is needed
            {
                ErrorMessage = ErrorMessageOrderTypeInvalidLength.GetStringValue();
                MessageCategory = CPDisplayMessage.GetStringValue();
                return true;
            }
            else if ((!(Enum.GetNames(typeof(Enumerations.OrderTypeList)).ToList().Contains(orderType.ToUpper()))))//Single character order type cannot be expected as regex case
            {
                ErrorMessage = ErrorMessageOrderTypeInvalidLength.GetStringValue();
                MessageCategory = CPDisplayMessage.GetStringValue();
                return false;
            }
            return true;
        }
        /// <summary>
        /// Same check as ValidateOrderType1, but against Enumerations.DOTOrderTypeList.
        /// </summary>
        public static bool ValidateDOTOrderType1(string orderType, ref string ErrorMessage, ref string MessageCategory)
        {
            orderType = orderType?.TrimStart().TrimEnd();

            if (string.IsNullOrEmpty(orderType)) //ordertype is not regex type and as single character is used NUll check is needed
            {
                ErrorMessage = ErrorMessageOrderTypeInvalidLength.GetStringValue();
                MessageCategory = CPDisplayMessage.GetStringValue();
                return true;
            }
            else if ((!(Enum.GetNames(typeof(Enumerations.DOTOrderTypeList)).ToList().Contains(orderType.ToUpper()))))
            {
                ErrorMessage = ErrorMessageOrderTypeInvalidLength.GetStringValue();
                MessageCategory = CPDisplayMessage.GetStringValue();
                return false;
            }
            return true;
        }
        /// <summary>
        /// Strategy orders may not be IOC, stop-market or market. Each comparison is exact against
        /// the type's string value after trimming, so case matters. Stop-market is compared here
        /// through GetStringValue, whereas the trigger checks use the enum name.
        /// </summary>
        public static bool ValidateOrderTypeforStatergy(string orderType, ref string ErrorMessage, ref string MessageCategory)
        {
            orderType = orderType.TrimStart().TrimEnd();
            if (orderType == OrderType.IOC.GetStringValue())
            {
                ErrorMessage = ErrorMessageOrderTypeIOCStatergy.GetStringValue();
                MessageCategory = CPDisplayMessage.GetStringValue();
                return false;
            }
            else if (orderType == OrderType.STOPMARKET.GetStringValue())
            {
                ErrorMessage = ErrorMessageOrderTypeSLM.GetStringValue();
                MessageCategory = CPDisplayMessage.GetStringValue();
                return false;
            }
            else if (orderType == OrderType.MARKET.GetStringValue())
            {
                ErrorMessage = ErrorMessageOrderTypeMarketStatergy.GetStringValue();
                MessageCategory = CPDisplayMessage.GetStringValue();
                return false;
            }
            return true;
        }
        /// <summary>
        /// Market orders are allowed only for NNewspaper and NForex scrips, and every other segment
        /// is refused. An unparsable scrip code skips the check and returns true.
        /// </summary>
        public static bool ValidateOrderTypeBusinessValidation(string scode, string orderType, ref string ErrorMessage, ref string MessageCategory)
        {
            long scripCode = -1;
            if (long.TryParse(scode, out scripCode))
            {
                if (orderType == OrderType.MARKET.GetStringValue())
                {
                    if (objScripMasterDictAll[scripCode].segmentNo != (int)ScripSegment.NNewspaper
                        && objScripMasterDictAll[scripCode].segmentNo != (int)ScripSegment.NForex)
                    {
                        ErrorMessage = ErrorMessageMarketOrderNotValid.GetStringValue();
                        MessageCategory = CPDisplayMessage.GetStringValue();
                        return false;
                    }
                }

            }
            return true;
        }
        /// <summary>
        /// Returns the result of CommonFunctions.ASMGSMErrorMessage unchanged, passing the scrip
        /// code and window name with null between them. MessageCategory is not written.
        /// </summary>
        public static bool ValidateASMGSM1(long scripCode, string segment, string windowName, ref string MessageCategory)
        {
            if (CommonFunctions.ASMGSMErrorMessage(scripCode, null, windowName))
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        /// <summary>
        /// Always returns false and leaves MessageCategory as it was.
        /// </summary>
        public static bool ValidateTE1(ref string MessageCategory)
        {
            return false;
        }

        /// <summary>
        /// This function returns true if BOW is not logged in and false if it is logged in.
        /// </summary>
        /// <returns>boolean CheckBOWStatus</returns>
        public static bool CheckBOWLoggedinStatus()
        {
            if (!MarketWatch.Shared.SessionData.GETInstance.IsBOWLoggedIN)
            {
                return true;
            }
            else
                return false;
        }

        /// <summary>
        /// This function validates if the created client is pending for authorization
        /// </summary>
        /// <param name="omodel">OrderModel omodel</param>
        /// <param name="ErrorMessage">string ErrorMessage</param>
        /// <param name="MessageCategory">string MessageCategory</param>
        /// <returns>boolean OrderSettingValidationForShirt</returns>
        public static bool OrderSettingValidationForShirtClientLimit(OrderModel omodel, ref string ErrorMessage, ref string MessageCategory)
        {
            // The whole check is skipped when IsMoveToCMFCheckedGlobal is set, and an OWN client
            // ID or OWN client type always passes.
            bool retvalue = true;
            if (!MarketWatch.Shared.SessionData.IsMoveToCMFCheckedGlobal)
            {
                if (omodel.ClientId != ClientTypes.OWN.ToString() && omodel.ClientType != ClientTypes.OWN.ToString())
                {
                    // A client found in the profiling collection, or as a key of
                    // objClientMasterDict, passes at once. Each lookup projects to a list and
                    // scans it.
                    List<string> clientidsList = ClientProfilingVM.GetInstance.ObjClientCollection.Select(a => a.Code).ToList();
                    if (clientidsList.Contains(omodel.ClientId))
                    {
                        retvalue = true;
                        return retvalue;
                    }
                    if (objClientMasterDict.Select(p => p.Key).ToList().Contains(omodel.ClientId))
                    {
                        retvalue = true;
                        return retvalue;
                    }
                    // Clients found in neither place are decided by clientIdAllowed. 'N' refuses
                    // with the not-registered message in the CPSubWin category, 'A' accepts, and
                    // 'W' refuses with the pending-authorization message in the CPDisplayMessage
                    // category. Any other value falls through to true.
                    if (UtilityOrderDetails.GETInstance.clientIdAllowed == 'N')
                    {
                        ErrorMessage = String.Format(StringConstants.CMF_PENDING + omodel.ClientId + StringConstants.NOT_REGISTERED);
                        MessageCategory = CPSubWin.GetStringValue();
                        retvalue = false;
                        return retvalue;
                    }
                    else if (UtilityOrderDetails.GETInstance.clientIdAllowed == 'A')
                    {
                        retvalue = true;
                        return retvalue;
                    }
                    else if (UtilityOrderDetails.GETInstance.clientIdAllowed == 'W')
                    {
                        ErrorMessage = String.Format(StringConstants.CMF_PENDING + omodel.ClientId + StringConstants.PENDING_AUTHORIZATION);
                        MessageCategory = CPDisplayMessage.GetStringValue();
                        retvalue = false;
                        return retvalue;
                    }
                }
            }
            return retvalue;
        }
    }
}
