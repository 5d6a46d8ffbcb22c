/*
 * Checks order-entry fields and trader entitlements for an order, each method reporting pass or
 * fail through its bool result and passing text back through ref string parameters. The price,
 * order-type, trigger-price and OCO checks share class-level state: segmentName, decimalPoint,
 * scripcode and the IsSpread, IsPairedOption and IsStraddle flags. ValidateOrderType assigns
 * segmentName, decimalPoint and scripcode from the scrip code, and the one-argument-plus-message
 * ValidatePrice and ValidateTriggerPrice then read them, so their results follow whichever scrip
 * ValidateOrderType last processed. The strategy-flag methods only ever set those flags to true
 * and never back to false. TraderEntitlementValidations runs the trader, scrip-group and client
 * entitlement checks in that order and stops at the first failure; the basket variant runs only
 * the first two.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel.Profiling;
using static CommonFrontEnd.Common.Enumerations.Order;

namespace CommonFrontEnd.Common
{
    public abstract partial class Validations
    {
        #region Price Validation
        /// <summary>
        /// Takes the segment from the class-level segmentName and the precision from decimalPoint,
        /// so both must already hold values for the current scrip. The checks run in a fixed order,
        /// and the first one that fails sets ErrorMessage and returns false.
        /// </summary>
        public static bool ValidatePrice(string rate, ref string ErrorMessage)
        {
            // The detailed checks run only on a rate that matches the pattern from w.싊싼(). Any
            // other input falls to the else branch at the bottom.
            if ((Regex.IsMatch(rate, w.싊싼())))
            {

                int count = 0;
                string strafterdecimal = string.Empty;

                // Any hyphen fails the rate here, before the spread range check further down is
                // reached.
                count = rate.Count(c => c == '-');
                if (count > 0)
                {

                    ErrorMessage = w.싊스();

                    return false;

                }

                count = rate.Count(c => c == '.');
                if (count > 1)
                {
                    ErrorMessage = w.싊스();
                    return false;
                }

                // The limit counts every character, including any sign and the decimal point. For
                // example, "12345678.90" is 11 characters and passes, while "123456789.00" is 12
                // and fails.
                if (rate.Length > 11)
                {

                    ErrorMessage = w.싊스();
                    return false;
                }

                //Added for Currency Spread
                if (segmentName == w.쌢싔())
                {
                    // Applies only to the segment named by w.쌢싔(). It allows at most one '+', and
                    // a rate that has one must start with the value from w.쌢쌕().
                    count = rate.Count(c => c == '+');
                    if (count > 1)
                    {

                        ErrorMessage = w.싊스();
                        return false;

                    }
                    if (count == 1)
                    {
                        if (!rate.StartsWith(w.쌢쌕()))
                        {
                            ErrorMessage = w.싊스();
                            return false;
                        }
                    }
                }

                count = rate.Count(c => c == '.');
                if (count == 1)
                {
                    // The substring keeps the dot, so its length is one more than the number of
                    // decimals. For "12.345", IndexOf gives 2 and Substring(2, 4) gives ".345";
                    // that is length 4, which is over 3 and is rejected when decimalPoint is 2.
                    // With decimalPoint 4, ".3456" (length 5) passes and ".34567" fails. Any other
                    // decimalPoint value skips this check.
                    strafterdecimal = rate.Substring(rate.IndexOf('.'), rate.Length - rate.IndexOf('.'));
                    if ((strafterdecimal.Length > 3 && Validations.decimalPoint == 2) || (strafterdecimal.Length > 5 && Validations.decimalPoint == 4))
                    {

                        ErrorMessage = w.싊스();
                        return false;
                    }
                }
                // Spread rates are checked against a symmetric band from -MAXRATELIMIT to
                // +MAXRATELIMIT. Other rates must be non-negative and no greater than
                // MAXRATELIMIT.
                if (IsSpread)
                {
                    if (Convert.ToDecimal(rate) > MAXRATELIMIT || Convert.ToDecimal(rate) < -MAXRATELIMIT)
                    {
                        ErrorMessage = w.싊스();
                        return false;
                    }
                }
                else
                {
                    // A negative non-spread rate gets its own message from w.싊슸(), which differs
                    // from the message used for the other failures.
                    if (Convert.ToDouble(rate) < 0)
                    {
                        ErrorMessage = w.싊슸();
                        return false;
                    }
                    else if ((Convert.ToDecimal(rate) > (decimal)MAXRATELIMIT))
                    {
                        ErrorMessage = w.싊스();
                        return false;
                    }
                }
            }
            else
            {
                // A rate that does not match the pattern gets the message from w.싊쌟(). This
                // overload uses it only for that case.
                ErrorMessage = w.싊쌟();
                return false;
            }
            return true;
        }
        #endregion

        #region Price Validation for Futures
        /// <summary>
        /// Here the segmentName parameter hides the class-level field, so the caller decides the
        /// currency '+' rule, but decimalPoint is still read from class state. A true spreadFlag
        /// selects the symmetric range even when IsSpread is false. The length and over-limit
        /// failures return their own messages (w.싊싌() and w.싊싫()), and the non-spread limit is
        /// compared as double.
        /// </summary>
        public static bool ValidatePrice(string rate, string segmentName, bool spreadFlag, ref string ErrorMessage)
        {
            if ((Regex.IsMatch(rate, w.싊싼())))
            {

                int count = 0;
                string strafterdecimal = string.Empty;

                count = rate.Count(c => c == '-');
                if (count > 0)
                {
                    ErrorMessage = w.싊스();

                    return false;

                }

                count = rate.Count(c => c == '.');
                if (count > 1)
                {
                    ErrorMessage = w.싊스();
                    return false;
                }

                if (rate.Length > 11)
                {

                    ErrorMessage = w.싊싌();
                    return false;
                }
                //Added for Currency Spread
                if (segmentName == w.쌢싔())
                {
                    count = rate.Count(c => c == '+');
                    if (count > 1)
                    {

                        ErrorMessage = w.싊스();
                        return false;

                    }
                    if (count == 1)
                    {
                        if (!rate.StartsWith(w.쌢쌕()))
                        {
                            ErrorMessage = w.싊스();
                            return false;
                        }
                    }
                }

                count = rate.Count(c => c == '.');
                if (count == 1)
                {
                    strafterdecimal = rate.Substring(rate.IndexOf('.'), rate.Length - rate.IndexOf('.'));
                    if ((strafterdecimal.Length > 3 && Validations.decimalPoint == 2) || (strafterdecimal.Length > 5 && Validations.decimalPoint == 4))
                    {

                        ErrorMessage = w.싊스();
                        return false;
                    }
                }
                // Either source can select the band check: the shared IsSpread flag set by the
                // strategy lookups, or the caller's spreadFlag.
                if (IsSpread || spreadFlag)
                {
                    if (Convert.ToDecimal(rate) > MAXRATELIMIT || Convert.ToDecimal(rate) < -MAXRATELIMIT)
                    {
                        ErrorMessage = w.싊스();
                        return false;
                    }

                }
                else
                {
                    if (Convert.ToDouble(rate) < 0)
                    {
                        ErrorMessage = w.싊슸();
                        return false;
                    }
                    else if ((Convert.ToDouble(rate) > MAXRATELIMIT))
                    {
                        ErrorMessage = w.싊싫();
                        return false;
                    }
                }
            }
            else
            {
                // Unlike the first overload, a rate that fails the pattern here gets the same
                // w.싊스() message as most other failures.
                ErrorMessage = w.싊스();
                return false;
            }
            return true;
        }
        #endregion

        #region Client ID Validation
        /// <summary>
        /// Returns true in two different situations, and in both of them ErrorMessage carries text,
        /// so callers must read the bool rather than test ErrorMessage for emptiness.
        /// </summary>
        public static bool ValidateClientID(string client, string type, ref string ErrorMessage, ref string WarningMessage)
        {
            // An empty client ID, or one containing any hyphen, fails with the message from
            // w.싊십().
            int cnt = client.Count(c => c == '-');
            if (string.IsNullOrEmpty(client) || cnt > 0)
            {
                ErrorMessage = w.싊십();
                return false;
            }
            else if (client.Length > 10)
            {
                // Client IDs longer than 10 characters fail.
                ErrorMessage = w.싊싹();
                return false;
            }
            else if (type != w.싊쌑())
            {
                string clientname = string.Empty;
                // For any type other than w.싊쌑(), the client must be found by
                // CommonFunctions.ValidateClientInList, which fills clientname through its ref
                // parameter.
                bool clientexists = CommonFunctions.ValidateClientInList(client, ref clientname);
                if (clientexists)
                {
                    // On success ErrorMessage holds the client name rather than an error, and
                    // WarningMessage is set to the value from w.쌢쌑().
                    ErrorMessage = clientname;
                    WarningMessage = w.쌢쌑();
                    return true;
                }
                else
                {
                    ErrorMessage = clientname;  //Here clientname consists of Message Returned by the = CommonFunctions.ValidateClientInList(); Function 
                    return false;
                }
            }
            else
            {
                // When the type equals w.싊쌑(), the client list is not consulted, and ErrorMessage
                // is set to that same value.
                ErrorMessage = w.싊쌑();
                return true;
            }


        }
        #endregion

        #region RetentionType Validation
        /// <summary>
        /// Accepts an empty value or one of exactly three values. On success ErrorMessage carries
        /// the value that applies, not an error.
        /// </summary>
        public static bool ValidateRetention(string ret, ref string ErrorMessage)
        {
            try
            {

                if (string.IsNullOrEmpty(ret))
                {
                    // ret is passed by value, so this default is not seen by the caller. The
                    // caller gets the default only through ErrorMessage.
                    ret = w.싊슰();
                    ErrorMessage = w.싊슰();


                }
                else
                {
                    // The comparison is case-sensitive and exact. Any value other than those from
                    // w.싊슰(), w.싊싑() and w.슺싩() fails.
                    if (ret != w.싊슰() && ret != w.싊싑() && ret != w.슺싩())
                    {
                        ErrorMessage = w.싊싓();
                        return false;
                    }

                    // Echoes the accepted value back through ErrorMessage so that the caller can
                    // use it as the chosen retention.
                    ErrorMessage = ret;
                   


                }

                return true;
                
            }
            catch (Exception ex)
            {
                // Any exception is logged and turned into a failure with the same message as an
                // invalid value.
                ExceptionUtility.LogError(ex, -1, w.슱());
                ErrorMessage = w.싊싓();
                return false;
            }
        }
        #endregion
        #region Validate Client Type against Client ID
        /// <summary>
        /// Accepts only the names of the CLIENT, OWN, SPLCLI and INST members of ClientTypes,
        /// compared as exact strings.
        /// </summary>
        public static bool ValidateClientType(string type, string clientID, ref string ErrorMessage)
        {
            // An empty type and an unknown type both fail with the same message from w.싊싒().
            if (string.IsNullOrEmpty(type))
            {
                ErrorMessage = w.싊싒();
                return false;
            }
            else if (type != Enumerations.Order.ClientTypes.CLIENT.ToString() && type != Enumerations.Order.ClientTypes.OWN.ToString() && type != Enumerations.Order.ClientTypes.SPLCLI.ToString() && type != Enumerations.Order.ClientTypes.INST.ToString())
            {
                ErrorMessage = w.싊싒();
                return false;
            }
            else if (type == Enumerations.Order.ClientTypes.OWN.ToString() && clientID != w.싊쌑())
            {
                // OWN with a client ID other than w.싊쌑() still passes. It only places the value
                // from w.쌢쌑() in ErrorMessage as a notice.
                ErrorMessage = w.쌢쌑();
                return true;
            }
            else
            {
                return true;
            }
        }
        #endregion

        #region Trigger Price Validation
        /// <summary>
        /// The strategy lookup uses the class-level scripcode, not a parameter, so the scrip must
        /// already be set, as ValidateOrderType does. The segmentName parameter hides the field of
        /// the same name.
        /// </summary>
        public static bool ValidateTriggerPrice(string trgprice, string limitprice,
            string OrderType, string BSFlag, string segmentName, ref string ErrorMessage)
        {
            // Starts at 0, so when a dictionary is null or lacks the key, the value stays 0.
            // Because 0 is neither 15, 28 nor -1, IsSpread is then set to true.
            int statergyId = 0;
            if (segmentName != w.슶쌞())
            {
                if (segmentName == w.쌢쌣())
                {
                    // The derivative and currency segments each read StrategyID from their own
                    // master dictionary. The segment from w.슶쌞() skips the lookup entirely.
                    if (scripcode != 0 && scripcode > 0)
                    {
                        if ((MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO != null))
                        {
                            if ((MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.ContainsKey(scripcode)))
                            {
                                statergyId = MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[scripcode].StrategyID;
                            }
                        }
                        // The ID picks one flag: 15 sets IsPairedOption, 28 sets IsStraddle, and
                        // any other value except -1 sets IsSpread. For example, an ID of 3 sets
                        // IsSpread.
                        if (statergyId == 15) IsPairedOption = true;
                        else if (statergyId == 28) IsStraddle = true;
                        else if (statergyId != -1) IsSpread = true;
                    }
                }
                else if (segmentName == w.쌢싔())
                {
                    if (scripcode != 0 && scripcode > 0)
                    {
                        if ((MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO != null))
                        {
                            if ((MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.ContainsKey(scripcode)))
                            {
                                statergyId = MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[scripcode].StrategyID;
                            }
                        }
                        if (statergyId == 15) IsPairedOption = true;
                        else if (statergyId == 28) IsStraddle = true;
                        else if (statergyId != -1) IsSpread = true;
                    }
                }
            }
            // Flags set by earlier calls also count here, because nothing in these methods clears
            // them.
            if (IsSpread || IsPairedOption || IsStraddle)
            {
                // For strategy scrips, the order type from w.싎싊() may not carry any trigger price
                // at all.
                if (OrderType == w.싎싊())
                {
                    if (!string.IsNullOrEmpty(trgprice))
                    {
                        ErrorMessage = w.싊싢();
                        return false;
                    }
                }
                else if (OrderType == w.싎슱())
                {
                    // The order type from w.싎슱() is refused only for spreads. Paired-option and
                    // straddle scrips pass this step.
                    if (IsSpread)
                    {
                        ErrorMessage = w.싊쌖();
                        return false;
                    }
                }
            }
            // An empty trigger price always passes. Because of the short-circuit &&, trgprice is
            // parsed as decimal only when the order type is neither of the two compared values.
            if (!string.IsNullOrEmpty(trgprice))
            {
                // A positive trigger price is rejected unless the order type is one of the two
                // compared here.
                if ((OrderType != w.싎슱() && OrderType != w.싎싊()) && Convert.ToDecimal(trgprice) > 0)

                {
                    ErrorMessage = w.싊쌓();
                    return false;
                }
                else
                {
                    // Reached when the trigger price is zero or negative, or when the order type
                    // is one of the two allowed ones. ErrorMessage is set to the value from
                    // w.싊습(), and the check passes.
                    ErrorMessage = w.싊습();
                    return true;
                }
            }
            else
                return true;

        }
        #endregion

        /// <summary>
        /// Besides validating, this method assigns the class-level segmentName, decimalPoint and
        /// scripcode, and may set IsSpread. The price and trigger checks read those values
        /// afterwards. The order type from w.싎싧() returns before any of that state is touched.
        /// </summary>
        public static bool ValidateOrderType(string orderType,
            string qty, string revqty, string limitPrice, string retention,
            string scripCode, string segment, ref string ErrorMessage)
        {

            // An empty order type passes at once with the message from w.싊습(), and none of the
            // later checks run.
            if (string.IsNullOrEmpty(orderType))
            {
                ErrorMessage = w.싊습();
                return true;
            }

            // Outside the segment from w.슶쌞(), the order types from w.싎싧() and w.싰싍() are not
            // allowed.
            if (!segment.Equals(w.슶쌞()))
            {
                if (orderType == w.싎싧() || orderType == w.싰싍())
                {
                    ErrorMessage = w.싊싾();
                    return false;
                }
            }

            // The order type from w.싰싍() needs a non-zero limit price, a reveal quantity equal to
            // the full quantity, and a retention other than the one from w.슺싩().
            if (orderType == w.싰싍())
            {
                if (Convert.ToDecimal(limitPrice) == 0)
                {
                    ErrorMessage = w.싊슲();
                    return false;
                }
                // Both values are parsed as Int32, so for example qty "100" with revqty "100"
                // passes, while revqty "50" fails.
                if (Convert.ToInt32(revqty) != Convert.ToInt32(qty))
                {
                    ErrorMessage = w.싊쌙();
                    return false;
                }

                if (retention.ToString().Equals(w.슺싩()))
                {
                    ErrorMessage = w.싊싓();
                    return false;
                }
            }

            // The empty branch means the order type from w.싎싧() skips the segment, lot and spread
            // checks below.
            if (orderType == w.싎싧())
            {
            }
            else
            {

                // The scrip code is parsed separately as Int64 for the segment lookup and as Int32
                // for the decimal lookup. The results are stored in class state for the later
                // price checks.
                segmentName = CommonFunctions.GetSegmentID(Convert.ToInt64(scripCode));
                decimalPoint = CommonFunctions.GetDecimal(Convert.ToInt32(scripCode), w.쌢싲(), segmentName);

                //Added for Currency Spread validation            
                scripcode = Convert.ToInt64(scripCode);
                // Unlike ValidateTriggerPrice, this lookup sets only IsSpread. Strategy IDs 15 and
                // 28 also count as spread here, and so does 0 when the key is missing.
                int statergyId = 0;

                // An unknown segment fails with an empty ErrorMessage, so the caller gets false
                // with no text to show.
                if (string.IsNullOrEmpty(segmentName))
                {

                    ErrorMessage = string.Empty;
                    return false;
                }

                if (segmentName != w.슶쌞())
                {
                    if (segmentName == w.쌢쌣())
                    {
                        if (scripcode != 0 && scripcode > 0)
                        {
                            if ((MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO != null))
                            {
                                if ((MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.ContainsKey(scripcode)))
                                {
                                    statergyId = MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO[scripcode].StrategyID;
                                }
                            }

                            if (statergyId != -1) IsSpread = true;
                        }
                    }
                    else if (segmentName == w.쌢싔())
                    {
                        if (scripcode != 0 && scripcode > 0)
                        {
                            if ((MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO != null))
                            {
                                if ((MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.ContainsKey(scripcode)))
                                {
                                    statergyId = MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO[scripcode].StrategyID;
                                }
                            }
                            if (statergyId != -1) IsSpread = true;
                        }
                    }
                }


                string marketLot = CommonFunctions.GetMarketLot(Convert.ToInt64(scripCode));
                if (Convert.ToInt32(marketLot)!=0)
                {
                    // The quantity must be a whole multiple of the market lot. With a lot of 50,
                    // 150 passes, while 120 leaves 20 and fails.
                    if (Convert.ToInt32(qty) % Convert.ToInt32(marketLot) != 0)
                    {
                        ErrorMessage = w.싊쌣();
                        return false;
                    }
                }
                else
                {
                    // A market lot of 0 fails here, so the modulo above never divides by zero.
                    ErrorMessage = w.싊싣();
                    return false;
                }

                // A spread order with the order type from w.싎싊() needs a non-zero limit price.
                if (orderType == w.싎싊())
                {
                    if (Convert.ToDecimal(limitPrice) == 0 && IsSpread)
                    {
                        ErrorMessage = w.싊슲();
                        return false;
                    }
                }

                // Any order type outside these four passes with the message from w.싊습(), which is
                // the same outcome as an empty order type at the start.
                if (orderType != w.싎싊() && orderType != w.싰쌗() && orderType != w.싰싍() && orderType != w.싎슱())
                {
                    ErrorMessage = w.싊습();

                    return true;
                }



                if (String.IsNullOrWhiteSpace(orderType))
                {
                    ErrorMessage = w.싊싚();

                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Derives the strategy flags from objScripMasterDictAll, indexed directly by the parsed
        /// code, rather than from the segment dictionaries. It also sets the class-level scripcode.
        /// </summary>
        public static bool ValidateSpreadOrderForOCO(string scode, string Ordertype, string trgprice, ref string ErrorMessage)
        {
            int statergyId = 0;
            scripcode = Convert.ToInt64(scode);
            statergyId = MasterSharedMemory.objScripMasterDictAll[scripcode].statergyID;
            // Uses the same mapping as ValidateTriggerPrice: 15 sets paired, 28 sets straddle, and
            // any other value except -1 sets spread.
            if (statergyId == 15) IsPairedOption = true;
            else if (statergyId == 28) IsStraddle = true;
            else if (statergyId != -1) IsSpread = true;
            if (IsSpread || IsPairedOption || IsStraddle)
            {
                // Unlike ValidateTriggerPrice, the order type from w.싎싊() is refused for every
                // strategy scrip, whatever the trigger price is. The trgprice parameter is not
                // read.
                if (Ordertype == w.싎싊())
                {
                    ErrorMessage = w.싊싢();
                    return false;
                }
                else if (Ordertype == w.싎슱())
                {
                    if (IsSpread)
                    {
                        ErrorMessage = w.싊쌖();
                        return false;
                    }
                }
            }
            return true;
        }

        #region Trader Entitlement Validation

        #region Trader Entitlement Validation
        /// <summary>
        /// When the global IsMoveToCMFCheckedGlobal flag is off, every order passes without any
        /// entitlement checks.
        /// </summary>
        public static bool TraderEntitlementValidations(OrderModel omodel, ref string Validate_Message, string CallingScreen)
        {
            if (SIngletonClass.IsMoveToCMFCheckedGlobal)
            {
                // An expired client master blocks the order through a dialog. In that case
                // Validate_Message is left unchanged.
                if (UtilityTradeEntitlementParameters.IsClientMasterExpired)
                {
                    MessageBox.Show(w.싊쌠(), w.싂싼(), MessageBoxButton.OK, MessageBoxImage.Error);
                    return false;
                }
                // Each stage returns false at its first failure and leaves its message in
                // Validate_Message, so later stages do not run.
                if (!(TraderEntitlement_TraderValidations(omodel, ref Validate_Message, CallingScreen)))
                    return false;

                if (!(TraderEntitlement_ScripGroupValidations(omodel, ref Validate_Message, CallingScreen)))
                    return false;
                // The client stage is skipped only when both ClientType and ClientId equal the
                // value from w.싊쌑().
                if (((omodel.ClientType != w.싊쌑()) || (omodel.ClientId != w.싊쌑())))
                {
                    if (!(TraderEntitlement_ClientValidations(omodel, ref Validate_Message, CallingScreen)))
                    {
                        return false;
                    }

                }

            }
            return true;

        }
        #endregion

        #region Trader Entitlement Validation For Basket
        /// <summary>
        /// Runs the same expiry, trader and scrip-group checks as TraderEntitlementValidations but
        /// leaves out the client stage.
        /// </summary>
        public static bool TraderEntitlementValidationsForBasket(OrderModel omodel, ref string Validate_Message, string CallingScreen)
        {
            if (SIngletonClass.IsMoveToCMFCheckedGlobal)
            {
                if (UtilityTradeEntitlementParameters.IsClientMasterExpired)
                {
                    MessageBox.Show(w.싊쌠(), w.싂싼(), MessageBoxButton.OK, MessageBoxImage.Error);
                    return false;
                }
                if (!(TraderEntitlement_TraderValidations(omodel, ref Validate_Message, CallingScreen)))
                    return false;

                if (!(TraderEntitlement_ScripGroupValidations(omodel, ref Validate_Message, CallingScreen)))
                    return false;

            }

            return true;
        }
        #endregion

        #region Trader Validations
        /// <summary>
        /// Each permission flag that is off blocks one class of order. The checks run in order and
        /// return at the first block.
        /// </summary>
        public static bool TraderEntitlement_TraderValidations(OrderModel omodel, ref string Validate_Message, string CallingScreen)
        {
            // Scrip codes from 400000 to 499999 inclusive are blocked unless FourLAllow is set.
            // For example, 450123 fails, while 399999 falls outside the range and passes this
            // check.
            if (!(UtilityTradeEntitlementParameters.FourLAllow))
            {
                if (omodel.ScripCode != 0 && 400000 <= omodel.ScripCode && (omodel.ScripCode <= 499999))
                {
                    Validate_Message = w.싊싖();
                    return false;
                }
            }
            // The same rule applies to codes from 600000 to 699999 under SixLAllow.
            if (!(UtilityTradeEntitlementParameters.SixLAllow))
            {
                if (((omodel.ScripCode != 0)) && ((600000 <= omodel.ScripCode) && (omodel.ScripCode <= 699999)))
                {
                    Validate_Message = w.싊쌅();
                    return false;
                }
            }
            if (!(UtilityTradeEntitlementParameters.BlockDealAllow))
            {
                if (!string.IsNullOrEmpty(omodel.OrderType))
                {
                    // The order type is upper-cased before the comparison, so letter case does not
                    // matter for this check.
                    if ((omodel.OrderType.ToUpper()) == w.싰싍())
                    {
                        Validate_Message = w.싊싀();
                        return false;
                    }
                }

            }
            if (!(UtilityTradeEntitlementParameters.ODDlotAllow))
            {
                // The odd-lot block applies only when a calling screen is given. An empty
                // CallingScreen skips it.
                if (!string.IsNullOrEmpty(CallingScreen) && omodel.OrderType==w.싎싧())
                {
                    Validate_Message = w.싊싛();
                    return false;
                }
            }
            if (!(UtilityTradeEntitlementParameters.InstTradingAllow))
            {
                if (!string.IsNullOrEmpty(omodel.ClientType))
                {
                    // For Equity and Debt segments, a CLIENT order with a participant code is
                    // blocked. In other segments, INST orders are blocked instead.
                    if (omodel.Segment.Trim() == ScripSegment.Equity.ToString() || omodel.Segment.Trim() == ScripSegment.Debt.ToString())
                    {
                        if (omodel.ClientType.Trim() == ClientTypes.CLIENT.ToString() && !string.IsNullOrEmpty(omodel.ParticipantCode))
                        {
                            Validate_Message = w.싊쌀();
                            return false;
                        }

                    }
                    else
                    {
                        if (omodel.ClientType == ClientTypes.INST.ToString())
                        {
                            Validate_Message = w.싊쌀();
                            return false;
                        }

                    }
                }

            }
            return true;

        }
        #endregion

        #region Trader Scrip Group Validations
        /// <summary>
        /// A scrip on the allowed list skips every block below, including the group and level
        /// checks. A scrip code of 0 also skips them all.
        /// </summary>
        public static bool TraderEntitlement_ScripGroupValidations(OrderModel omodel, ref string Validate_Message, string CallingScreen)
        {
            string Group = string.Empty;

            // The lists hold scrip codes as strings, so the code is converted with ToString before
            // the lookup.
            if (omodel.ScripCode != 0 && !(UtilityTradeEntitlementParameters.membertraderAllowedScripList.Contains(omodel.ScripCode.ToString())))
            {
                if (UtilityTradeEntitlementParameters.membertraderBlockScripList.Contains(omodel.ScripCode.ToString()))
                {
                    Validate_Message = w.싊슽();
                    return false;
                }

                // Uses the group carried on the order when there is one, and otherwise looks it up
                // in the scrip master by code.
                if (omodel.Group == null)
                    Group = MasterSharedMemory.objScripMasterDictAll[omodel.ScripCode].GroupName;
                else
                    Group = omodel.Group;

                if (Group != null)
                {
                    if (UtilityTradeEntitlementParameters.membertraderGroupBlocked.Contains(Group))
                    {
                        Validate_Message = w.싊쌘();
                        return false;
                    }

                }
                // The level checks run only for scrips present in this dictionary. Each one reads
                // a numeric field and blocks the order when the admin flag for that level is set.
                // Every block uses the same message from w.싊슽().
                if (MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(omodel.ScripCode))
                {
                    // Filler2_GSM levels 0 to 6 each have their own admin flag. Any other value
                    // falls through without blocking.
                    switch (MasterSharedMemory.objMastertxtDictBaseZALVITRO[omodel.ScripCode].Filler2_GSM)
                    {
                        case 0:
                            if (UtilityTradeEntitlementParameters.admin_GSMLevel0)
                            {
                                Validate_Message = w.싊슽();
                                return false;
                            }
                            break;
                        case 1:
                            if (UtilityTradeEntitlementParameters.admin_GSMLevel1)
                            {
                                Validate_Message = w.싊슽();
                                return false;
                            }
                            break;
                        case 2:
                            if (UtilityTradeEntitlementParameters.admin_GSMLevel2)
                            {
                                Validate_Message = w.싊슽();
                                return false;
                            }
                            break;
                        case 3:
                            if (UtilityTradeEntitlementParameters.admin_GSMLevel3)
                            {
                                Validate_Message = w.싊슽();
                                return false;
                            }
                            break;
                        case 4:
                            if (UtilityTradeEntitlementParameters.admin_GSMLevel4)
                            {
                                Validate_Message = w.싊슽();
                                return false;
                            }
                            break;
                        case 5:
                            if (UtilityTradeEntitlementParameters.admin_GSMLevel5)
                            {
                                Validate_Message = w.싊슽();
                                return false;
                            }
                            break;
                        case 6:
                            if (UtilityTradeEntitlementParameters.admin_GSMLevel6)
                            {
                                Validate_Message = w.싊슽();
                                return false;
                            }
                            break;
                    }
                    // ASM levels 1 to 4 are checked. Level 0 and other values have no flag and
                    // pass.
                    switch (MasterSharedMemory.objMastertxtDictBaseZALVITRO[omodel.ScripCode].ASM)
                    {
                        case 1:
                            if (UtilityTradeEntitlementParameters.admin_ASM_LTLevel1)
                            {
                                Validate_Message = w.싊슽();
                                return false;
                            }
                            break;
                        case 2:
                            if (UtilityTradeEntitlementParameters.admin_ASM_LTLevel2)
                            {
                                Validate_Message = w.싊슽();
                                return false;
                            }
                            break;
                        case 3:
                            if (UtilityTradeEntitlementParameters.admin_ASM_LTLevel3)
                            {
                                Validate_Message = w.싊슽();
                                return false;
                            }
                            break;
                        case 4:
                            if (UtilityTradeEntitlementParameters.admin_ASM_LTLevel4)
                            {
                                Validate_Message = w.싊슽();
                                return false;
                            }
                            break;
                    }
                    // SMS is checked only at value 1.
                    if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[omodel.ScripCode].SMS == 1)
                    {
                        if (UtilityTradeEntitlementParameters.admin_SMSLevel1)
                        {
                            Validate_Message = w.싊슽();
                            return false;
                        }
                    }
                    // IRP levels 0 to 2 each map to their own admin flag.
                    switch (MasterSharedMemory.objMastertxtDictBaseZALVITRO[omodel.ScripCode].IRP)
                    {
                        case 0:
                            if (UtilityTradeEntitlementParameters.admin_IRPLevel0)
                            {
                                Validate_Message = w.싊슽();
                                return false;
                            }
                            break;
                        case 1:
                            if (UtilityTradeEntitlementParameters.admin_IRPLevel1)
                            {
                                Validate_Message = w.싊슽();
                                return false;
                            }
                            break;
                        case 2:
                            if (UtilityTradeEntitlementParameters.admin_IRPLevel2)
                            {
                                Validate_Message = w.싊슽();
                                return false;
                            }
                            break;
                    }
                    // ASMST values 1 and 2 are checked against separate flags. Other values pass.
                    if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[omodel.ScripCode].ASMST == 1)
                    {
                        if (UtilityTradeEntitlementParameters.admin_ASM_STLevel1)
                        {
                            Validate_Message = w.싊슽();
                            return false;
                        }
                    }

                    else if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[omodel.ScripCode].ASMST == 2)
                    {
                        if (UtilityTradeEntitlementParameters.admin_ASM_STLevel2)
                        {
                            Validate_Message = w.싊슽();
                            return false;
                        }
                    }

                }
            }
            return true;
        }
        #endregion

        #region TraderClientValidations
       
        /// <summary>
        /// Non-admin clients found in the profile collection pass at once. The OrderRights and
        /// client-status rules below apply to admin clients and to clients not found. When
        /// CallingScreen equals w.싊슧() or w.싊싐(), messages go to Validate_Message instead of a
        /// dialog.
        /// </summary>
        public static bool TraderEntitlement_ClientValidations(OrderModel omodel, ref string Validate_Message, string CallingScreen)
        {
            ViewModel.Profiling.ClientProfilingVM clientProfile = null;
            clientProfile = ViewModel.Profiling.ClientProfilingVM.GetInstance;
            bool boolAdminClient = false;
            string CliStatus = string.Empty;
            string alert = string.Empty;
            string caption = string.Empty;
            // The count is taken once before the loop, so the loop assumes the collection does not
            // change during the scan.
            int cnt = clientProfile.ObjClientCollection.Count;
            for (int i = 0; i < cnt; i++)
            {
                // A client matches on either its complete ID or its short ID, and the first match
                // ends the scan.
                if (omodel.ClientId == clientProfile.ObjClientCollection[i].CompleteClientId || omodel.ClientId == clientProfile.ObjClientCollection[i].ShortClientId)
                {
                    // A matching non-admin client ends the method with true, skipping both the
                    // rights check and the status check.
                    if (!clientProfile.ObjClientCollection[i].isAdminClient)
                    {

                        return true;
                    }
                    else
                    {
                        // The status is read only for an admin client. After the loop,
                        // boolAdminClient is false exactly when no entry matched.
                        boolAdminClient = true;
                        CliStatus = clientProfile.ObjClientCollection[i].ClientStatus;
                        break;
                    }

                }

                else
                    continue;

            }

            // Under this rights value, a client not in the collection passes outright.
            if (UtilityTradeEntitlementParameters.OrderRights.Equals(w.슻시()))
            {
                if (!boolAdminClient)
                    return true;
            }
            else if ((UtilityTradeEntitlementParameters.OrderRights.Equals(w.슻슱())))
            {
                // Under this rights value, a client not in the collection is always refused,
                // either with text for the two screens or with an error dialog.
                if (!boolAdminClient)
                {
                    alert = w.싊슩() + omodel.ClientId + w.싊쌔();
                    caption = w.싂싼();
                    if (CallingScreen == w.싊슧() || CallingScreen == w.싊싐())
                    {
                        Validate_Message = alert;
                    }

                    else
                    {
                        MessageBox.Show(alert, caption, MessageBoxButton.OK, MessageBoxImage.Error);
                    }
                    return false;


                }
            }
            else if (UtilityTradeEntitlementParameters.OrderRights.Equals(w.쌢쌑()))
            {

                if (!boolAdminClient)
                {

                    alert = w.싊슩() + omodel.ClientId + w.싊쌈();
                    caption = w.심슥();
                    // For the two screens, a different message is used, and only the screen from
                    // w.싊싐() is refused. The screen from w.싊슧() carries on to the status checks
                    // with the message already set.
                    if (CallingScreen == w.싊슧() || CallingScreen == w.싊싐())
                    {
                        alert = w.심싟() + omodel.ClientId + w.심신();
                        Validate_Message = alert;
                        if (CallingScreen == w.싊싐())
                        {
                            return false;
                        }

                    }
                    else
                    {

                        // On other screens the user decides. Answering Yes lets the order continue
                        // to the status checks.
                        if (MessageBox.Show(alert, caption, MessageBoxButton.YesNo, MessageBoxImage.Exclamation) == MessageBoxResult.No)
                            return false;

                    }
                }
            }

            // This status accepts the order at once.
            if (CliStatus.Equals(w.슻싧()))
            {
                return true;

            }
            else if (CliStatus.Equals(w.슻슻()))
            {
                // This status always refuses the order. The message goes to the two screens as
                // text, and to other screens as an error dialog.
                alert = w.심쌋() + omodel.ClientId + w.심쌢();
                caption = w.싂싼();
                if (CallingScreen == w.싊슧() || CallingScreen == w.싊싐())
                {
                    Validate_Message = alert;
                    return false;

                }
                else
                {
                    MessageBox.Show(alert, caption, MessageBoxButton.OK, MessageBoxImage.Error);
                }

                return false;
            }
            else if ((CliStatus.Equals(w.슻싉())))
            {
                alert = w.심쌋() + omodel.ClientId + w.심싧();
                caption = w.심슥();
                // The two screens are refused with a different message. Other screens ask Yes/No,
                // and Yes lets the order pass.
                if (CallingScreen == w.싊슧() || CallingScreen == w.싊싐())
                {
                    alert = w.심쌋() + omodel.ClientId + w.심슻();
                    Validate_Message = alert;

                    return false;

                }
                else
                {
                    if (MessageBox.Show(alert, caption, MessageBoxButton.YesNo, MessageBoxImage.Exclamation) == MessageBoxResult.No)
                        return false;
                }
            }
            else if (CliStatus.Equals(w.슻싡()))
            {
                // This status is allowed only when Branch equals the value from w.심싉(). Any other
                // branch refuses the order.
                if (!UtilityTradeEntitlementParameters.Branch.Equals(w.심싉()))
                {

                    alert = w.심싡() + omodel.ClientId + w.심싁();
                    caption = w.싂싼();
                    if (CallingScreen == w.싊슧() || CallingScreen == w.싊싐())
                    {
                        Validate_Message = alert;

                        return false;

                    }
                    else
                    {
                        MessageBox.Show(alert, caption, MessageBoxButton.OK, MessageBoxImage.Error);
                        return false;
                    }


                }
            }
            else if (CliStatus.Equals(w.슻싁()))
            {

                if (omodel.BuySellIndicator != null)
                {
                    // When a buy/sell indicator is present, only the side matching w.싧싺() is
                    // refused.
                    if (omodel.BuySellIndicator.Equals(w.싧싺()))
                    {
                        alert = w.심싎() + omodel.ClientId + w.쌋슽();
                        caption = w.싂싼();
                        if (CallingScreen == w.싊슧() || CallingScreen == w.싊싐())
                        {
                            Validate_Message = alert;

                            return false;

                        }
                        else
                        {
                            MessageBox.Show(alert, caption, MessageBoxButton.OK, MessageBoxImage.Error);
                            return false;
                        }
                    }
                }
                else
                {
                    // Without a buy/sell indicator, GrabAction is tested against w.싎쌢() instead,
                    // so GrabAction must be set in that case.
                    if (omodel.GrabAction.Equals(w.싎쌢()))
                    {
                        alert = w.심싎() + omodel.ClientId + w.쌋슽();
                        caption = w.싂싼();
                        if (CallingScreen == w.싊슧() || CallingScreen == w.싊싐())
                        {
                            Validate_Message = alert;

                            return false;

                        }
                        else
                        {
                            MessageBox.Show(alert, caption, MessageBoxButton.OK, MessageBoxImage.Error);
                            return false;
                        }

                    }
                }
            }

            // Reached by clients that passed the rights check with a status matching none of the
            // compared values, or after a Yes answer.
            return true;
        }
        #endregion
        #endregion
    }
}
