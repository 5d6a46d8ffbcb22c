/*
 * Checks order-entry text for quantity, reveal quantity, price and ISIN fields. Each method
 * returns true when the text passes; otherwise it fills the two ref strings with a message and its
 * category from MessageResource. Checks run in a fixed order and stop at the first failure, so the
 * message reported names the earliest rule broken. Quantity checks read the market lot through
 * CommonFunctions.GetMarketLot and auction caps from MainWindowVM.AuctionMaster. Price checks read
 * tick size, precision, statergyID and segmentNo from MasterSharedMemory.objScripMasterDictAll.
 * The institution variants may show a Yes/No MessageBox and write to the institution error log,
 * letting the user accept a value outside the rules.
 */
using System;
using System.Linq;

using System.Windows;

using CommonFrontEnd.ViewModel;
using static CommonFrontEnd.Common.Enumerations;

namespace CommonFrontEnd.Common
{
   public abstract partial class Validations
    {
        #region Public Variables

        /// <summary>
        /// Exclusive upper bound for quantities, read with &gt;=. At 0, every positive quantity
        /// fails the limit check until a caller assigns it.
        /// </summary>
        /// <summary>
        /// Bound for the scaled rate, not the typed rate. With precision 2 and a limit of 100000,
        /// the highest accepted plain price is 1000.00.
        /// </summary>
        /// <summary>
        /// Set only by ValidateInstitutionPrice. It is true when the user answered No to the
        /// circuit-band prompt and false on Yes. Other paths leave it unchanged, so read it right
        /// after a call that showed the prompt.
        /// </summary>
        #endregion

        #region Public Methods

        public static bool ValidateQuantity1(string scode, string qty, ref string ErrorMessage, ref string MessageCategory)
        {
            // Validates a regular-lot quantity. The text must be non-empty, a whole long, positive
            // and at most nine characters. It must also be below MAXQTYLIMIT and a multiple of the
            // scrip's market lot.
            long scripCode = 0;


            // Empty or null text stops here before any parse, so the Convert.ToInt64 calls below
            // never receive an empty string.
            if (string.IsNullOrEmpty(qty))
            {
                ErrorMessage = MessageResource.getQty();
                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }

            // A scrip code that fails to parse leaves scripCode at 0, and that 0 is still passed
            // to GetMarketLot below.
            long.TryParse(scode, out scripCode);

            long n = 0;
            // long.TryParse accepts surrounding whitespace and a leading sign, so text such as "
            // 500" or "+500" passes here and reaches the checks below. Values outside the long
            // range fail here with the whole-number message.
            bool isValidQty = long.TryParse(qty, out n);

            if (!isValidQty)
            {
                ErrorMessage = MessageResource.getQtyValidInterger();
                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }

            try
            {
                int count = qty.Length;

                // Zero and negatives are rejected before the length test, so "-5" reports the
                // positive-quantity message rather than a digit-count one.
                if (Convert.ToInt64(qty) <= 0)
                {
                    ErrorMessage = MessageResource.getQtyError();

                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                // The test counts characters of the raw text, including any sign or spaces
                // long.TryParse tolerated. "123456789" (nine characters) goes on to the limit
                // check, while "1234567890" fails here.
                if (qty.Length > 9)
                {
                    ErrorMessage = MessageResource.getQtyExceed9Digits();

                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                if (!CommonFunctions.OnlyNumeric(qty) && qty.All(char.IsDigit))
                {
                    ErrorMessage = MessageResource.getQtyValidInterger();

                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                // MAXQTYLIMIT is applied after the length check, so a nine-digit value can still
                // fail here whenever the limit is below 999999999.
                if (Convert.ToInt64(qty) >= MAXQTYLIMIT)
                {
                    ErrorMessage = MessageResource.getQty8Digits();
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                // An empty or null lot string refuses the quantity with the not-found message, and
                // a lot of "0" skips the multiple test. Example: qty 250 with lot 100 gives 250 %
                // 100 = 50 and fails, while qty 300 gives 0 and passes.
                string marketlot = CommonFunctions.GetMarketLot(scripCode);
                if (!string.IsNullOrEmpty(marketlot))
                {
                    if (Convert.ToInt64(marketlot) != 0)
                    {
                        if (Convert.ToInt64(qty) % Convert.ToInt64(marketlot) != 0)
                        {

                            ErrorMessage = MessageResource.getQtyMultipleOfMarketLot();


                            MessageCategory = MessageResource.getQtyCategory();
                            return false;
                        }
                    }
                }
                else
                {
                    ErrorMessage = MessageResource.getQtyNotFound();

                    MessageCategory = MessageResource.getQtyCategory();
                    return false;

                }
            }
            catch (Exception ex)
            {
                // Conversion failures, such as lot text that is not a number, are logged with -1
                // and the current time. They are reported as an invalid quantity instead of
                // escaping to the caller.
                ExceptionUtility.LogError(ex, -1, DateTime.Now);
                ErrorMessage = MessageResource.getQtyInvalid();

                MessageCategory = MessageResource.getQtyCategory();
                return false;

            }
            return true;
        }

        /// <summary>
        /// Runs the same sequence as ValidateQuantity1 for institution entry, but allows up to
        /// fifteen digits and picks parent or split wording by isParentQuantity. A quantity off the
        /// market lot is not a hard failure: the user is asked, and Yes returns true with
        /// ErrorMessage untouched. The option type, expiry and strike locals stay empty and go to
        /// the error log as blanks.
        /// </summary>
        public static bool ValidateInstituteQuantity(string scode, string qty, bool isParentQuantity, string screenName, int parentInstructionID, int splitInstructionID, ref string ErrorMessage, ref string MessageCategory)
        {
            string strOrdCat = string.Empty;
            string strOptionType = string.Empty;
            string strExpiry = string.Empty;
            string strStrikePrice = string.Empty;
            string strParentQtyMsg = string.Empty;
            string strTransQtyMsg = string.Empty;
            long scripCode = 0;


            if (string.IsNullOrEmpty(qty))
            {
                strParentQtyMsg = MessageResource.getParentQty();
                strTransQtyMsg = MessageResource.getTransQty();
                // Both message variants are fetched and one is picked, a pattern repeated at every
                // failure below. isParentQuantity changes only the wording, not which rules apply.
                ErrorMessage = isParentQuantity ? strParentQtyMsg : strTransQtyMsg;
                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }

            long.TryParse(scode, out scripCode);

            long n = 0;
            bool isValidQty = long.TryParse(qty, out n);

            if (!isValidQty)
            {
                strParentQtyMsg = MessageResource.getParentValidIntQty();
                strTransQtyMsg = MessageResource.getTransValidIntQty();
                ErrorMessage = isParentQuantity ? strParentQtyMsg : strTransQtyMsg;
                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }

            try
            {
                int count = qty.Length;

                if (Convert.ToInt64(qty) <= 0)
                {
                    strParentQtyMsg = MessageResource.getParentQtyError();
                    strTransQtyMsg = MessageResource.getTransQtyError();
                    ErrorMessage = isParentQuantity ? strParentQtyMsg : strTransQtyMsg;
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                // The length limit here is fifteen characters instead of nine, and there is no
                // MAXQTYLIMIT check for institution quantities.
                if (qty.Length > 15)
                {
                    strParentQtyMsg = MessageResource.getQtyExceed15Digits();
                    strTransQtyMsg = MessageResource.getTransQtyExceed15Digits();
                    ErrorMessage = isParentQuantity ? strParentQtyMsg : strTransQtyMsg;
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                if (!CommonFunctions.OnlyNumeric(qty) && qty.All(char.IsDigit))
                {
                    strParentQtyMsg = MessageResource.getParentOnlyNumericQty();
                    strTransQtyMsg = MessageResource.getTransValidIntQty();
                    ErrorMessage = isParentQuantity ? strParentQtyMsg : strTransQtyMsg;
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }


                // The bound is the largest fifteen-digit number, so "999999999999999" passes both
                // this test and the length test above.
                if (Convert.ToInt64(qty) > 999999999999999)
                {
                    strParentQtyMsg = MessageResource.getQty15Digits();
                    strTransQtyMsg = MessageResource.getTransQty15Digits();
                    ErrorMessage = isParentQuantity ? strParentQtyMsg : strTransQtyMsg;
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                // Empty lot text is still a hard failure, and its not-found message is shared
                // rather than chosen by parent or split.
                string marketlot = CommonFunctions.GetMarketLot(scripCode);
                if (!string.IsNullOrEmpty(marketlot))
                {
                    if (Convert.ToInt64(marketlot) != 0)
                    {
                        if (Convert.ToInt64(qty) % Convert.ToInt64(marketlot) != 0)
                        {
                            // The long form names the quantity and the lot and is used in the log
                            // entry and the dialog. The short form, holding only the quantity,
                            // becomes the order-category field of the log entry.
                            string strParentValMsg = MessageResource.getParentMulOfMarketLot() + qty + MessageResource.getMulOfMarketLot() + marketlot + MessageResource.getMulOfMarketLotEnd();
                            string strTransValMsg = MessageResource.gettransMulOfMarketLot() + qty + MessageResource.getMulOfMarketLot() + marketlot + MessageResource.getMulOfMarketLotEnd();
                            strParentQtyMsg = MessageResource.getParentMulOfMarketLotMsg() + qty;
                            strTransQtyMsg = MessageResource.gettransMulOfMarketLotMsg() + qty;
                            strOrdCat = isParentQuantity ? strParentQtyMsg : strTransQtyMsg;
                            // Example: qty 250 with lot 100 leaves 50. The mismatch is logged with
                            // category QTY, screenName and both instruction ids, and then shown as
                            // a prompt.
                            CommonFunctions.WriteIntoInstitueErrorLogFile(ErrorCategoryString.QTY, screenName, strOrdCat, strOptionType, strExpiry, strStrikePrice, isParentQuantity ? strParentValMsg : strTransValMsg, parentInstructionID, splitInstructionID);
                            // The dialog blocks the caller until answered. Yes returns true and No
                            // returns false, and ErrorMessage is left as passed in on both
                            // answers.
                            MessageBoxResult messageBoxResult = MessageBox.Show(isParentQuantity ? strParentValMsg : strTransValMsg, MasterResource.getAppName(), MessageBoxButton.YesNo);
                            return messageBoxResult == MessageBoxResult.Yes;
                        }
                    }
                }
                else
                {
                    ErrorMessage = MessageResource.getQtyNotFound();
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }
            }
            catch (Exception ex)
            {
                // Conversion failures, such as non-numeric lot text, are logged and reported with
                // the parent or split invalid-quantity wording.
                ExceptionUtility.LogError(ex, -1, DateTime.Now);
                strParentQtyMsg = MessageResource.getParentQtyInvalid();
                strTransQtyMsg = MessageResource.getTransQtyInvalid();
                ErrorMessage = isParentQuantity ? strParentQtyMsg : strTransQtyMsg;
                MessageCategory = MessageResource.getQtyCategory();
                return false;

            }
            return true;
        }

        /// <summary>
        /// Validates an odd-lot quantity with the same text, length and MAXQTYLIMIT checks as
        /// ValidateQuantity1. The lot rule is inverted: the quantity may be any size except exactly
        /// one market lot.
        /// </summary>
        public static bool ValidateOddLotQuantity(string scode, string qty, ref string ErrorMessage, ref string MessageCategory)
        {
            long scripCode = 0;


            if (string.IsNullOrEmpty(qty))
            {
                ErrorMessage = MessageResource.getQty();
                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }

            long.TryParse(scode, out scripCode);

            long n = 0;
            bool isValidQty = long.TryParse(qty, out n);

            if (!isValidQty)
            {
                ErrorMessage = MessageResource.getQtyValidInterger();
                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }

            try
            {
                int count = qty.Length;

                if (Convert.ToInt64(qty) <= 0)
                {
                    ErrorMessage = MessageResource.getQtyError();

                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                if (qty.Length > 9)
                {
                    ErrorMessage = MessageResource.getQtyExceed9Digits();

                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                if (!CommonFunctions.OnlyNumeric(qty) && qty.All(char.IsDigit))
                {
                    ErrorMessage = MessageResource.getQtyValidInterger();

                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                // Odd-lot quantities share the MAXQTYLIMIT bound with regular quantities.
                if (Convert.ToInt64(qty) >= MAXQTYLIMIT)
                {
                    ErrorMessage = MessageResource.getQty8Digits();
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                // Unlike the regular check, empty lot text and a zero lot both fall through and
                // the quantity is accepted. Example: lot 100 rejects qty 100 but accepts 50 or
                // 250.
                string marketlot = CommonFunctions.GetMarketLot(scripCode);
                if (!string.IsNullOrEmpty(marketlot))
                {
                    if (Convert.ToInt64(marketlot) != 0)
                    {
                        if (Convert.ToInt64(qty) == Convert.ToInt64(marketlot))
                        {

                            ErrorMessage = MessageResource.getQtyOddLotChk();


                            MessageCategory = MessageResource.getQtyCategory();
                            return false;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // As in the regular check, non-numeric lot text throws in Convert.ToInt64, ends
                // here and is reported as an invalid quantity.
                ExceptionUtility.LogError(ex, -1, DateTime.Now);
                ErrorMessage = MessageResource.getQtyInvalid();

                MessageCategory = MessageResource.getQtyCategory();
                return false;

            }
            return true;
        }

        /// <summary>
        /// Validates an auction quantity with the common empty, parse, sign and nine-character
        /// checks, then an upper bound from the auction master. No MAXQTYLIMIT or market-lot rule
        /// is applied.
        /// </summary>
        public static bool ValidateAuctionQuantity1(string scode, string qty, ref string ErrorMessage, ref string MessageCategory)
        {
            long scripCode = 0;


            if (string.IsNullOrEmpty(qty))
            {
                ErrorMessage = MessageResource.getQty();
                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }

            long.TryParse(scode, out scripCode);

            long n = 0;
            bool isValidQty = long.TryParse(qty, out n);

            if (!isValidQty)
            {
                ErrorMessage = MessageResource.getQtyValidInterger();
                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }

            try
            {
                int count = qty.Length;

                if (Convert.ToInt64(qty) <= 0)
                {
                    ErrorMessage = MessageResource.getQtyError();

                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                if (qty.Length > 9)
                {
                    ErrorMessage = MessageResource.getQtyExceed9Digits();

                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                if (!CommonFunctions.OnlyNumeric(qty) && qty.All(char.IsDigit))
                {
                    ErrorMessage = MessageResource.getQtyValidInterger();

                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }


                // Here scode goes through Convert.ToInt32 rather than the long parse above. Code
                // text that is empty, non-numeric or beyond the int range throws and is reported
                // through the catch as an invalid quantity.
                if (MainWindowVM.AuctionMaster.ContainsKey(Convert.ToInt32(scode)))
                {
                    // A scrip present in the auction master caps the quantity at AuctionQty_l
                    // inclusive: with 500 there, 500 passes and 501 fails. A scrip absent from the
                    // master has no upper bound here.
                    Int64 ScripQty = MainWindowVM.AuctionMaster[Convert.ToInt32(scode)].AuctionQty_l;

                    if (Convert.ToInt64(qty) > ScripQty)
                    {
                        ErrorMessage = MessageResource.getQtyAuctionErr();
                        MessageCategory = MessageResource.getQtyCategory();
                        return false;
                    }
                }

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, DateTime.Now);
                ErrorMessage = MessageResource.getQtyInvalid();

                MessageCategory = MessageResource.getQtyCategory();
                return false;

            }
            return true;
        }

        /// <summary>
        /// Checks the reveal quantity revqty against the order quantity qty. revqty must be a
        /// positive whole number of at most nine characters after trimming. It must also be no
        /// larger than qty, at least a tenth of qty, and a multiple of the market lot.
        /// </summary>
        public static bool VaildateRevealQuantity1(string scode, string revqty, string qty, ref string ErrorMessage, ref string MessageCategory)
        {
            try
            {
                long n = 0;

                if (string.IsNullOrEmpty(revqty))
                {
                    ErrorMessage = MessageResource.getRevQty();
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                // n keeps the parsed reveal value for the comparisons below, and the later
                // TryParse on the trimmed text writes it again.
                bool isValidInteger = long.TryParse(revqty, out n);
                if (!isValidInteger)
                {
                    ErrorMessage = MessageResource.getRevQtyInt();
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }


                // Trimming happens after the parse, so spaces that TryParse tolerated do not count
                // toward the nine-character limit.
                revqty = revqty.TrimStart().TrimEnd();
                int size = revqty.Length;

                // Zero and negatives fail here; the combined test is the same as n <= 0.
                if (n < 0 || n == 0)
                {
                    ErrorMessage = MessageResource.getRevQtyError();
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }


                if (revqty.Length > 9)
                {
                    ErrorMessage = MessageResource.getRevQtyExceed9Digits();
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                else
                {

                    if (long.TryParse(revqty, out n))
                    {

                        // This bound is tested on the order quantity, not on revqty, so an order
                        // at or above MAXQTYLIMIT fails with the reveal message. Empty qty text
                        // throws FormatException and ends in the catch.
                        if (Convert.ToInt64(qty) >= MAXQTYLIMIT)
                        {

                            ErrorMessage = MessageResource.getRevQty8Digits();
                            MessageCategory = MessageResource.getQtyCategory();
                            return false;
                        }

                        if (n > Convert.ToInt64(qty))
                        {
                            ErrorMessage = MessageResource.getRevQtyGreater();
                            MessageCategory = MessageResource.getQtyCategory();
                            return false;

                        }

                        // The lower bound is computed in double. qty 1000 needs at least 100, so
                        // 99 fails. qty 15 gives 1.5, so 1 fails and 2 passes.
                        if (n < Convert.ToInt64(qty) * 0.1)
                        {
                            ErrorMessage = MessageResource.getRevQtyLess();
                            MessageCategory = MessageResource.getQtyCategory();
                            return false;
                        }

                        // Non-numeric scode text throws here into the catch. Unlike
                        // ValidateQuantity1, empty lot text is not tested first: it throws and
                        // reports the invalid-reveal message, while a null or "0" lot reports not
                        // found.
                        string marketlots = CommonFunctions.GetMarketLot(Convert.ToInt64(scode));
                        if (Convert.ToInt64(marketlots) != 0)
                        {
                            // Example: lot 25 with reveal 60 leaves 10 and fails, while reveal 75
                            // passes.
                            if (n % Convert.ToInt64(marketlots) != 0)
                            {
                                ErrorMessage = MessageResource.getRevQtyMultipleOfMarketLot();
                                MessageCategory = MessageResource.getQtyCategory();
                                return false;
                            }
                        }
                        else
                        {
                            ErrorMessage = MessageResource.getQtyNotFound();

                            MessageCategory = MessageResource.getQtyCategory();
                            return false;

                        }
                    }
                    else
                    {
                        ErrorMessage = MessageResource.getRevQtyInt();
                        MessageCategory = MessageResource.getQtyCategory();
                        return false;

                    }

                }

            }
            catch (Exception ex)
            {
                // Conversion failures from qty, scode or lot text are logged and reported with the
                // generic invalid-reveal message.
                ExceptionUtility.LogError(ex, -1, DateTime.Now);
                ErrorMessage = MessageResource.getRevQtyInvalid();

                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }

            return true;

        }

        /// <summary>
        /// Applies the rule that links the two quantities, and only for the all-or-none order type.
        /// There the reveal quantity must equal the order quantity, so qty 500 with reveal 200
        /// fails. Any other type, or text that does not parse as long, returns true, and the
        /// category comes from getQtyAddCategory.
        /// </summary>
        public static bool VaildateQtyAdditional(string scode, string revqty, string qty, string OrderType, ref string ErrorMessage, ref string MessageCategory)
        {
            bool isValid = true;
            long stockcode = 0;
            long.TryParse(scode, out stockcode);

            try
            {
                if (OrderType == ApplicationConstants.ORDERTYPE_ALL_OR_NONE)
                {
                    long reedemqty = 0;
                    long ordqty = 0;
                    if (long.TryParse(revqty, out reedemqty) && long.TryParse(qty, out ordqty))
                    {
                        if (!(reedemqty == ordqty))
                        {
                            ErrorMessage = MessageResource.getRevQtyNotEqual();
                            MessageCategory = MessageResource.getQtyAddCategory();
                            isValid = false;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // An exception is only logged, and isValid keeps the value it had, so the method
                // returns a result instead of throwing.
                ExceptionUtility.LogError(ex, -1, DateTime.Now);
            }
            return isValid;
        }

        /// <summary>
        /// Validates a price typed as text. With InPaise left at 'R', the number is scaled by
        /// 10^Precision; with 'P' it is taken as already scaled. Format rules run on the text
        /// first, then range rules on the scaled value, then the tick-size rule on its rounded long
        /// form.
        /// </summary>
        public static bool ValidatePrice1(string scode, string rate, ref string ErrorMessage, ref string MessageCategory, char InPaise = 'R')
        {
            if (string.IsNullOrEmpty(rate))
            {
                ErrorMessage = MessageResource.getRate();
                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }
            long scripcode = 0;
            // A code that fails to parse becomes 0 and is then looked up like any other key.
            long.TryParse(scode, out scripcode);
            // A code missing from objScripMasterDictAll is reported as not found.
            if (!CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll.ContainsKey(scripcode))
            {
                ErrorMessage = MessageResource.getQtyNotFound();
                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }
            // TickSize is later used as a divisor of the scaled long ratestoring, so it is taken
            // in those scaled units.
            double ITickSizes = CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[scripcode].TickSize;

            double result = 0.0;
            double RateConverted = 0.0;
            long ratestoring = 0;
            // double.TryParse uses the current culture, so the decimal separator follows the
            // machine's settings. Text that fails is reported before any scaling.
            bool IsValidRate = double.TryParse(rate, out result);

            if (!IsValidRate)
            {
                ErrorMessage = MessageResource.getRateValidInterger();
                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }
            // Precision drives both the scaling below and which decimal-places limit applies to
            // the typed text.
            int Precision = CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[scripcode].Precision;
            // In paise mode the text is already scaled and is stored as is for the tick-size check.
            if (InPaise == 'P')
            {
                RateConverted = result;
                ratestoring = Convert.ToInt64(RateConverted);
            }
            else
            {
                // Example: "10.05" with Precision 2 gives 10.05 * 100, which in binary floating
                // point may land just under 1005. Convert.ToInt64 rounds to the nearest whole
                // number, so ratestoring is 1005 rather than a truncated 1004.
                RateConverted = Convert.ToDouble((result) * (Math.Pow(10, Precision)));
                ratestoring = Convert.ToInt64(RateConverted);
            }

            int size = 0;
            string NoOfDecimals = string.Empty;
            // Any double-quote character in the text rejects the rate with the decimal-format
            // message.
            size = rate.Count(f => f == '\"');

            if (size > 0)
            {
                ErrorMessage = MessageResource.getRatedecimalAllowed();
                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }
            else
            {
                // The trimmed text is used only for the string tests below; the parsed value came
                // from the untrimmed text.
                rate = rate.TrimStart().TrimEnd();

                // More than one '.' fails here, before any sign or decimal-places rule.
                size = rate.Count(f => f == '.');

                if (size > 1)
                {
                    ErrorMessage = MessageResource.getRatedecimalMultiple();
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                else if (rate.Contains("+") && rate.StartsWith("+") && rate.EndsWith("+"))
                {
                    ErrorMessage = MessageResource.getRateDuplicatesPlus();
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                else if (rate.Contains("-") && rate.StartsWith("-") && rate.EndsWith("-"))
                {
                    ErrorMessage = MessageResource.getRateDuplicatesMinus();
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                else
                {

                    // For a scrip with statergyID -1 outside segment 4, more than one minus or a
                    // leading minus is refused, so its price cannot be negative. Other scrips skip
                    // this test and are bounded below by -MAXRATELIMIT further down.
                    if ((CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[scripcode].statergyID == -1)
                        && (CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[scripcode].segmentNo != 4))
                    {

                        size = rate.Count(f => f == '-');

                        if (size > 1)
                        {
                            ErrorMessage = MessageResource.getRateMoreThanOneMinus();
                            MessageCategory = MessageResource.getQtyCategory();
                            return false;
                        }

                        if (size == 1)
                        {
                            if (rate.StartsWith("-"))
                            {
                                ErrorMessage = MessageResource.getRateMoreThanOneMinus();
                                MessageCategory = MessageResource.getQtyCategory();
                                return false;
                            }
                        }
                    }

                    size = rate.Count(f => f == '.');

                    if (size == 1)
                    {

                        // s2 holds the dot and everything after it, so its length is one more than
                        // the number of decimals. "12.345" gives ".345", length 4, which exceeds 3
                        // and fails at Precision 2, while "12.34" passes. Only precisions 2 and 4
                        // are limited.
                        string s2 = rate.Substring(rate.IndexOf('.'), rate.Length - rate.IndexOf('.'));
                        if ((s2.Length) > 3 && Precision == 2)
                        {
                            ErrorMessage = MessageResource.getRateMoreThanThreeDecimal();
                            MessageCategory = MessageResource.getQtyCategory();
                            return false;
                        }

                        else if ((s2.Length) > 5 && Precision == 4)
                        {
                            ErrorMessage = MessageResource.getRateMoreThanThreeDecimal();
                            MessageCategory = MessageResource.getQtyCategory();
                            return false;
                        }

                    }

                    // Scrips with a statergyID other than -1, or in segment 4, get a symmetric
                    // range: the scaled rate must lie within plus or minus MAXRATELIMIT, so zero
                    // and negatives pass. Precision only picks the message, since both branches
                    // test the same bound.
                    if ((CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[scripcode].statergyID != -1) || (CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[scripcode].segmentNo == 4))
                    {
                        if (Precision == 4)
                        {
                            if ((Convert.ToDouble(RateConverted) > MAXRATELIMIT) || (Convert.ToDouble(RateConverted) < -(MAXRATELIMIT)))
                            {
                                ErrorMessage = MessageResource.getRateOutOfBoundMore7LGreater();
                                MessageCategory = MessageResource.getQtyCategory();
                                return false;
                            }
                        }
                        else
                        {
                            if ((Convert.ToDouble(RateConverted) > MAXRATELIMIT) || (Convert.ToDouble(RateConverted) < -(MAXRATELIMIT)))
                            {
                                ErrorMessage = MessageResource.getRateOutOfBound6LGreater();
                                MessageCategory = MessageResource.getQtyCategory();
                                return false;
                            }

                        }
                    }
                    else
                    {

                        // All other scrips need a scaled rate above zero and at most MAXRATELIMIT;
                        // here too Precision selects only the wording.
                        if (Convert.ToDouble(RateConverted) <= 0)
                        {
                            ErrorMessage = MessageResource.getRateError();
                            MessageCategory = MessageResource.getQtyCategory();
                            return false;
                        }

                        if (Precision == 4)
                        {

                            if (RateConverted > MAXRATELIMIT)
                            {
                                ErrorMessage = MessageResource.getRateOutOfBoundMoreThan7L();
                                MessageCategory = MessageResource.getQtyCategory();
                                return false;
                            }
                        }

                        else
                        {

                            if (RateConverted > MAXRATELIMIT)
                            {
                                ErrorMessage = MessageResource.getRateOutOfBoundMoreThan6L();
                                MessageCategory = MessageResource.getQtyCategory();
                                return false;
                            }
                        }

                    }

                    // The remainder is taken on the rounded long. With tick 5 at Precision 2,
                    // 10.05 (1005) passes and 10.03 (1003) fails. A tick size of zero or below
                    // skips the test.
                    if (ITickSizes > 0)
                    {
                        if (ITickSizes != 0)
                        {
                            if ((ratestoring % ITickSizes) != 0)
                            {
                                ErrorMessage = MessageResource.getRateTicksizeErr();
                                MessageCategory = MessageResource.getQtyCategory();
                                return false;
                            }
                        }
                    }
                    return true;
                }
            }
        }

        /// <summary>
        /// Accepts an ISIN only if an exact, case-sensitive match exists in the ZALVITRO scrip
        /// master, or failing that in the second equity master. When the first master is null or
        /// empty, no search runs and any non-empty ISIN is accepted. Empty or null input is always
        /// rejected.
        /// </summary>
        public static bool ValidateISIN(string ISIN, ref string ErrorMessage, ref string MessageCategory)
        {
            bool isValid = true;
            bool isinFound = false;
            if (!string.IsNullOrEmpty(ISIN))
            {
                if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO != null && CommonFrontEnd.SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO.Count > 0)
                {


                    // Each lookup is a linear scan over the dictionary values that stops at the
                    // first match.
                    foreach (CommonFrontEnd.SharedMemories.ScripMasterBase objBaseScrip in CommonFrontEnd.SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values)
                    {
                        if (objBaseScrip.IsinCode == ISIN)
                        {
                            isinFound = true;
                            break;
                        }

                    }
                    if (!isinFound)
                    {
                        foreach (CommonFrontEnd.SharedMemories.NseEquityBase objBaseScrip1 in CommonFrontEnd.SharedMemories.MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO.Values)
                        {
                            if (objBaseScrip1.ISIN == ISIN)
                            {
                                isinFound = true;
                                break;
                            }
                        }
                    }
                    if (!isinFound)
                    {
                        ErrorMessage = MessageResource.getInValidISIN();

                        MessageCategory = MessageResource.getQtyCategory();
                        isValid = false;
                    }
                }

            }
            else
            {
                ErrorMessage = MessageResource.getisin();

                MessageCategory = MessageResource.getQtyCategory();
                isValid = false;
            }
            return isValid;
        }

        /// <summary>
        /// Institution form of ValidatePrice1: the same format and range rules with parent wording,
        /// but no tick-size check. When isSubmit is true, it also compares the scaled rate with
        /// circuit limits. The user can override a breach through a Yes/No prompt.
        /// </summary>
        public static bool ValidateInstitutionPrice(string scode, string rate, ref string ErrorMessage, ref string MessageCategory, bool isSubmit, string screenName, int parentInstructionID, int splitInstructionID, char InPaise = 'R')
        {
            string strOrdCat = string.Empty;
            string strOptionType = string.Empty;
            string strExpiry = string.Empty;
            string strStrikePrice = string.Empty;
            if (string.IsNullOrEmpty(rate))
            {
                ErrorMessage = MessageResource.getRateParent();
                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }
            long scripcode = 0;
            long.TryParse(scode, out scripcode);
            // The code is read straight from objScripMasterDictAll without the ContainsKey test
            // ValidatePrice1 makes. No try block surrounds it, so an unknown code throws
            // KeyNotFoundException to the caller.
            double ITickSizes = CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[scripcode].TickSize;

            double result = 0.0;
            double RateConverted = 0.0;
            long ratestoring = 0;
            bool IsValidRate = double.TryParse(rate, out result);

            if (!IsValidRate)
            {
                ErrorMessage = MessageResource.getRateParentValidInterger();
                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }
            int Precision = CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[scripcode].Precision;
            // In 'P' mode RateConverted is the parsed value as typed, and RateConverted alone
            // feeds the range and circuit tests below.
            if (InPaise == 'P')
            {
                RateConverted = result;
            }
            else
            {
                RateConverted = Convert.ToDouble((result) * (Math.Pow(10, Precision)));
                ratestoring = Convert.ToInt64(RateConverted);
            }

            int size = 0;
            string NoOfDecimals = string.Empty;
            size = rate.Count(f => f == '\"');

            if (size > 0)
            {
                ErrorMessage = MessageResource.getRateParentdecimalAllowed();
                MessageCategory = MessageResource.getQtyCategory();
                return false;
            }
            else
            {
                rate = rate.TrimStart().TrimEnd();

                size = rate.Count(f => f == '.');

                if (size > 1)
                {
                    ErrorMessage = MessageResource.getRateParentdecimalMultiple();
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                else if (rate.Contains("+") && rate.StartsWith("+") && rate.EndsWith("+"))
                {
                    ErrorMessage = MessageResource.getRateParentDuplicatesPlus();
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                else if (rate.Contains("-") && rate.StartsWith("-") && rate.EndsWith("-"))
                {
                    ErrorMessage = MessageResource.getRateParentDuplicatesMinus();
                    MessageCategory = MessageResource.getQtyCategory();
                    return false;
                }

                else
                {

                    // The sign, decimal-places and range rules below follow ValidatePrice1 step
                    // for step and differ only in their messages.
                    if ((CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[scripcode].statergyID == -1)
                        && (CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[scripcode].segmentNo != 4))
                    {

                        size = rate.Count(f => f == '-');

                        if (size > 1)
                        {
                            ErrorMessage = MessageResource.getRateParentMoreThanOneMinus();
                            MessageCategory = MessageResource.getQtyCategory();
                            return false;
                        }

                        if (size == 1)
                        {
                            if (rate.StartsWith("-"))
                            {
                                ErrorMessage = MessageResource.getRateParentMoreThanOneMinus();
                                MessageCategory = MessageResource.getQtyCategory();
                                return false;
                            }
                        }
                    }

                    size = rate.Count(f => f == '.');

                    if (size == 1)
                    {

                        string s2 = rate.Substring(rate.IndexOf('.'), rate.Length - rate.IndexOf('.'));
                        if ((s2.Length) > 3 && Precision == 2)
                        {
                            ErrorMessage = MessageResource.getRateParentMoreThanThreeDecimal();
                            MessageCategory = MessageResource.getQtyCategory();
                            return false;
                        }

                        else if ((s2.Length) > 5 && Precision == 4)
                        {
                            ErrorMessage = MessageResource.getRateParentMoreThanThreeDecimal();
                            MessageCategory = MessageResource.getQtyCategory();
                            return false;
                        }

                    }

                    if ((CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[scripcode].statergyID != -1) || (CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[scripcode].segmentNo == 4))
                    {
                        if (Precision == 4)
                        {
                            if ((Convert.ToDouble(RateConverted) > MAXRATELIMIT) || (Convert.ToDouble(RateConverted) < -(MAXRATELIMIT)))
                            {
                                ErrorMessage = MessageResource.getRateParentOutOfBoundMore7LGreater();
                                MessageCategory = MessageResource.getQtyCategory();
                                return false;
                            }

                        }
                        else
                        {
                            if ((Convert.ToDouble(RateConverted) > MAXRATELIMIT) || (Convert.ToDouble(RateConverted) < -(MAXRATELIMIT)))
                            {
                                ErrorMessage = MessageResource.getRateParentOutOfBound6LGreater();
                                MessageCategory = MessageResource.getQtyCategory();
                                return false;
                            }
                        }
                    }
                    else
                    {
                        if (Convert.ToDouble(RateConverted) <= 0)
                        {
                            ErrorMessage = MessageResource.getRateParentError();
                            MessageCategory = MessageResource.getQtyCategory();
                            return false;
                        }
                        if (Precision == 4)
                        {
                            if (RateConverted > MAXRATELIMIT)
                            {
                                ErrorMessage = MessageResource.getRateParentOutOfBoundMoreThan7L();
                                MessageCategory = MessageResource.getQtyCategory();
                                return false;
                            }
                        }
                        else
                        {
                            if (RateConverted > MAXRATELIMIT)
                            {
                                ErrorMessage = MessageResource.getRateParentOutOfBoundMoreThan6L();
                                MessageCategory = MessageResource.getQtyCategory();
                                return false;
                            }
                        }
                    }
                    // Circuit checks run only on submit and try sources in order. The broadcast
                    // scrip details for this code come first, then objDicDP; if neither has the
                    // code, the user is asked whether to go on without a range. Both dictionaries
                    // are keyed by the scrip code cast to int.
                    if (((BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict).ContainsKey(Convert.ToInt32(scripcode))) && (isSubmit))
                    {
                        if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict != null)
                        {
                            // ulmt is read from LowerCktLmt_l and used as the lower bound. The
                            // limits and the scaled rate are compared in the same units, and
                            // dividing by 100 only formats the two-decimal prompt text. Example:
                            // limits 9500 and 10500 with a scaled rate of 11000 show as 95.00,
                            // 105.00 and 110.00, and the prompt appears.
                            double ulmt = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(scripcode)].LowerCktLmt_l;
                            double uppercircuit = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(scripcode)].UpperCktLmt_l;
                            string lcs = String.Format("{0:0.00}", (Convert.ToDecimal(ulmt) / 100));
                            string ucs = String.Format("{0:0.00}", (Convert.ToDecimal(uppercircuit) / 100));
                            string rates = String.Format("{0:0.00}", (Convert.ToDecimal(RateConverted) / 100));
                            // A rate equal to either limit is inside the band; only a rate
                            // strictly outside reaches the prompt.
                            if (RateConverted >= ulmt && RateConverted <= uppercircuit)
                            { }
                            else
                            {
                                string strParentValMsg = MessageResource.getRateParentMoreLowerPrice() + rates + MessageResource.getMoreLessLowerAndUpperPriceParent() + ucs + MessageResource.getMoreLessLowerAndUpperPriceParent1() + lcs + MessageResource.getMoreLessLowerAndUpperPriceParent2();
                                strOrdCat = MessageResource.getRateParentMoreLowerPriceMsg() + rates;
                                // The breach is logged before the prompt, so it is recorded
                                // whether or not the user accepts it.
                                CommonFunctions.WriteIntoInstitueErrorLogFile(ErrorCategoryString.QTY, screenName, strOrdCat, strOptionType, strExpiry, strStrikePrice, strParentValMsg, parentInstructionID, splitInstructionID);
                                MessageBoxResult messageBoxResult = MessageBox.Show(strParentValMsg, MasterResource.getAppName(), MessageBoxButton.YesNo);
                                if (messageBoxResult == MessageBoxResult.No)
                                {
                                    IsPriceValidationNo = true;
                                }
                                else
                                {
                                    IsPriceValidationNo = false;
                                }
                                // Yes accepts the price and No rejects it. ErrorMessage is not set
                                // on either answer, so a caller learns of a No from the false
                                // result and IsPriceValidationNo.
                                return messageBoxResult == MessageBoxResult.Yes;
                            }

                        }

                    }
                    else if (((CommonFrontEnd.SharedMemories.MasterSharedMemory.objDicDP != null) && (CommonFrontEnd.SharedMemories.MasterSharedMemory.objDicDP.ContainsKey(Convert.ToInt32(scripcode))) && (isSubmit)))
                    {

                        // Fallback band from objDicDP, used only when the broadcast details lack
                        // the code. The same inclusive comparison, log entry and prompt follow.
                        long lcircuit = CommonFrontEnd.SharedMemories.MasterSharedMemory.objDicDP[Convert.ToInt32(scripcode)].LowerCircuitPrice;
                        long ucircuit = CommonFrontEnd.SharedMemories.MasterSharedMemory.objDicDP[Convert.ToInt32(scripcode)].UpperCircuitePrice;
                        string lcs = String.Format("{0:0.00}", (Convert.ToDecimal(lcircuit) / 100));
                        string ucs = String.Format("{0:0.00}", (Convert.ToDecimal(ucircuit) / 100));
                        string rates = String.Format("{0:0.00}", (Convert.ToDecimal(RateConverted) / 100));

                        if (RateConverted >= lcircuit && RateConverted <= ucircuit)
                        { }
                        else
                        {
                            string strParentValMsg = MessageResource.getRateParentMoreLowerPrice() + rates + MessageResource.getMoreLessLowerAndUpperPriceParent() + ucs + MessageResource.getMoreLessLowerAndUpperPriceParent1() + lcs + MessageResource.getMoreLessLowerAndUpperPriceParent2();
                            strOrdCat = MessageResource.getRateParentMoreLowerPriceMsg() + rates;
                            CommonFunctions.WriteIntoInstitueErrorLogFile(ErrorCategoryString.QTY, screenName, strOrdCat, strOptionType, strExpiry, strStrikePrice, strParentValMsg, parentInstructionID, splitInstructionID);

                            MessageBoxResult messageBoxResult = MessageBox.Show(strParentValMsg, MasterResource.getAppName(), MessageBoxButton.YesNo);
                            if (messageBoxResult == MessageBoxResult.No)
                            {
                                IsPriceValidationNo = true;
                            }
                            else
                            {
                                IsPriceValidationNo = false;
                            }
                            return messageBoxResult == MessageBoxResult.Yes;
                        }


                    }
                    else
                    {
                        // No band is known for the code. On submit the user is asked whether to go
                        // on. No fails with a message naming the scrip id from the ZALVITRO equity
                        // segment, and Yes falls through to true. This prompt leaves
                        // IsPriceValidationNo unchanged.
                        if (isSubmit)
                        {
                            string ScripId = CommonFunctions.GetScripId(scripcode, Exchange.ZALVITRO, Segment.Equity);
                            string strMessage = MessageResource.getDPRangeNotLoadedSubScripId() + ScripId + MessageResource.getDPRangeNotLoadedSubScripIdEnd();
                            MessageBoxResult messageBoxResult = MessageBox.Show(strMessage, MasterResource.getAppName(), MessageBoxButton.YesNo);
                            if (messageBoxResult == MessageBoxResult.No)
                            {
                                ErrorMessage = (MessageResource.getDPRangeNotLoadedSubScripId() + ScripId) + MessageResource.getDPRangeNotLoadedSubScripIdEnd1();
                                MessageCategory = MessageResource.getQtyCategory();
                                return false;
                            }
                        }
                    }
                    // Reached when the rate is inside a known band, when not submitting, or after
                    // Yes to the missing-band prompt.
                    return true;
                }
            }
        }
        #endregion
    }

}
