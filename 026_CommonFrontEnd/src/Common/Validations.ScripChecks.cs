/*
 * Runs checks on order-entry input before an order goes ahead. It checks one-character 0/1 flags
 * for the GSM, SMS, ASM and IRP level fields, scrip codes and scrip IDs against the in-memory
 * master dictionaries, login state per market segment, strategy scrips on modify or cancel, and
 * the buy/sell indicator. Each method returns a bool and reports through ref strings: ErrorMessage
 * gets a text from Strings, and MessageCategory, usually strMsgBox or strOrder, is also set for
 * the caller. Several scrip methods first read the incoming ErrorMessage or MessageCategory as an
 * input flag, so callers must set these before the call. The lookups read MasterSharedMemory,
 * MainWindowVM.AuctionMaster and the session singleton.
 */
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.ViewModel.Order;
using System;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.Common
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using TerminalStatus = MarketWatch.Shared.SessionData;
    public abstract partial class Validations
    {
        /// <summary>
        /// Checks that the value entered for one GSM level field is exactly "0" or "1". gsmLevels
        /// picks the field and so which Strings message comes back. A level name with no case
        /// passes unchecked. A true result always leaves ErrorMessage empty.
        /// </summary>
        public static bool ValidateGSMLevels(string gsmLevels, string gsmValue, ref string ErrorMessage)
        {
            // Cleared first, so a passing value leaves no text from an earlier call in the
            // caller's variable. Every failing path below sets a new message before it returns
            // false.
            ErrorMessage = string.Empty;
            try
            {
                // Each case runs the same five tests in the same order, and only the message
                // differs. Traced: "1" and "0" pass; "" and "   " fail the first two tests; "10"
                // fails the length test; "7" fails the 0/1 test; "x" makes Convert.ToInt32 throw,
                // so the catch answers with EnterValidGsmLevels and not with the level's own
                // message.
                switch (gsmLevels)
                {
                    case "Atp":
                        // Null and empty are refused before Trim is called, so Trim never runs on
                        // a null string.
                        if (string.IsNullOrEmpty(gsmValue))
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(gsmValue.Trim()))
                        {
                            // Reached for a value made only of whitespace, such as " ", which is
                            // non-empty but trims to empty.
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (gsmValue.Length > 1)
                        {
                            // The length test uses the untrimmed string, so a padded " 1" is
                            // refused here although its trimmed form would pass the 0/1 test.
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (Convert.ToInt32(gsmValue) != 1 && Convert.ToInt32(gsmValue) != 0)
                        {
                            // Reached for the single digits 2 to 9, because Convert.ToInt32 reads
                            // the one character as a decimal number.
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(gsmValue))
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        // Leaves the switch for the final return true once all five tests have
                        // passed.
                        break;
                    // Ctm field: same five tests, answered with EnterValidCtm.
                    case "Ctm":
                        if (string.IsNullOrEmpty(gsmValue))
                        {
                            ErrorMessage = Strings.EnterValidCtm;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(gsmValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidCtm;
                            return false;
                        }
                        else if (gsmValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidCtm;
                            return false;
                        }
                        else if (Convert.ToInt32(gsmValue) != 1 && Convert.ToInt32(gsmValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidCtm;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(gsmValue))
                        {
                            ErrorMessage = Strings.EnterValidCtm;
                            return false;
                        }
                        break;
                    // Frz field: same tests. The message is EnterValidFreeze, so message names do
                    // not always match the case label.
                    case "Frz":
                        if (string.IsNullOrEmpty(gsmValue))
                        {
                            ErrorMessage = Strings.EnterValidFreeze;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(gsmValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidFreeze;
                            return false;
                        }
                        else if (gsmValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidFreeze;
                            return false;
                        }
                        else if (Convert.ToInt32(gsmValue) != 1 && Convert.ToInt32(gsmValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidFreeze;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(gsmValue))
                        {
                            ErrorMessage = Strings.EnterValidFreeze;
                            return false;
                        }
                        break;
                    // Ltm field: same tests, answered with EnterValidLtm.
                    case "Ltm":
                        if (string.IsNullOrEmpty(gsmValue))
                        {
                            ErrorMessage = Strings.EnterValidLtm;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(gsmValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidLtm;
                            return false;
                        }
                        else if (gsmValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidLtm;
                            return false;
                        }
                        else if (Convert.ToInt32(gsmValue) != 1 && Convert.ToInt32(gsmValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidLtm;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(gsmValue))
                        {
                            ErrorMessage = Strings.EnterValidLtm;
                            return false;
                        }
                        break;
                    // Pro field: same tests, answered with EnterValidPro.
                    case "Pro":
                        if (string.IsNullOrEmpty(gsmValue))
                        {
                            ErrorMessage = Strings.EnterValidPro;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(gsmValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidPro;
                            return false;
                        }
                        else if (gsmValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidPro;
                            return false;
                        }
                        else if (Convert.ToInt32(gsmValue) != 1 && Convert.ToInt32(gsmValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidPro;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(gsmValue))
                        {
                            ErrorMessage = Strings.EnterValidPro;
                            return false;
                        }
                        break;
                    // Def field: same tests, answered with EnterValidDef.
                    case "Def":
                        if (string.IsNullOrEmpty(gsmValue))
                        {
                            ErrorMessage = Strings.EnterValidDef;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(gsmValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidDef;
                            return false;
                        }
                        else if (gsmValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidDef;
                            return false;
                        }
                        else if (Convert.ToInt32(gsmValue) != 1 && Convert.ToInt32(gsmValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidDef;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(gsmValue))
                        {
                            ErrorMessage = Strings.EnterValidDef;
                            return false;
                        }
                        break;
                    // Ptm field: same tests, answered with EnterValidPtm.
                    case "Ptm":
                        if (string.IsNullOrEmpty(gsmValue))
                        {
                            ErrorMessage = Strings.EnterValidPtm;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(gsmValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidPtm;
                            return false;
                        }
                        else if (gsmValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidPtm;
                            return false;
                        }
                        else if (Convert.ToInt32(gsmValue) != 1 && Convert.ToInt32(gsmValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidPtm;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(gsmValue))
                        {
                            ErrorMessage = Strings.EnterValidPtm;
                            return false;
                        }
                        break;
                    // Any other level name, null included, matches no case and the value is
                    // accepted without a test.
                    default:
                        break;
                }
            }
            catch (Exception ex)
            {
                // Any exception from the tests, mainly a FormatException from a non-digit
                // character, is logged and reported with the general GSM message.
                ExceptionUtility.LogError(ex, -1, LogHelpers.LogFilePath);
                ErrorMessage = Strings.EnterValidGsmLevels;
                return false;
            }
            // Reached when the value passed every test of its case, or when the level name matched
            // no case.
            return true;
        }

        /// <summary>
        /// The SMS form of the 0/1 flag check. It has a case only for "Atp", so every other SMS
        /// level name passes unchecked.
        /// </summary>
        public static bool ValidateSMSLevels(string smsLevels, string smsValue, ref string ErrorMessage)
        {
            ErrorMessage = string.Empty;
            try
            {
                // There is no default label. Any level other than "Atp" skips the switch and
                // reaches return true with ErrorMessage left empty.
                switch (smsLevels)
                {
                    case "Atp":
                        // Same five tests as the GSM check: non-empty, non-blank, one character,
                        // numeric value 0 or 1, all digits.
                        if (string.IsNullOrEmpty(smsValue))
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(smsValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (smsValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (Convert.ToInt32(smsValue) != 1 && Convert.ToInt32(smsValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(smsValue))
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                // A non-digit character such as "y" throws in Convert.ToInt32 and ends up here
                // with EnterValidSmsLevels.
                ExceptionUtility.LogError(ex, -1, LogHelpers.LogFilePath);
                ErrorMessage = Strings.EnterValidSmsLevels;
                return false;
            }
            return true;
        }

        /// <summary>
        /// The ASM form of the 0/1 flag check, with cases for Atp, Ctm, Frz, Ltm, Pro and Ptm.
        /// "Def" has no case here, so an ASM Def value is accepted as typed.
        /// </summary>
        public static bool ValidateASMLevels(string asmLevels, string asmValue, ref string ErrorMessage)
        {
            ErrorMessage = string.Empty;
            try
            {
                // Each case repeats the GSM tests and returns the message for that field on the
                // first failure.
                switch (asmLevels)
                {
                    case "Atp":
                        if (string.IsNullOrEmpty(asmValue))
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(asmValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (asmValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (Convert.ToInt32(asmValue) != 1 && Convert.ToInt32(asmValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(asmValue))
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        break;
                    // Ctm field: same tests, answered with EnterValidCtm.
                    case "Ctm":
                        if (string.IsNullOrEmpty(asmValue))
                        {
                            ErrorMessage = Strings.EnterValidCtm;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(asmValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidCtm;
                            return false;
                        }
                        else if (asmValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidCtm;
                            return false;
                        }
                        else if (Convert.ToInt32(asmValue) != 1 && Convert.ToInt32(asmValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidCtm;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(asmValue))
                        {
                            ErrorMessage = Strings.EnterValidCtm;
                            return false;
                        }
                        break;
                    // Frz field: answered with EnterValidFreeze.
                    case "Frz":
                        if (string.IsNullOrEmpty(asmValue))
                        {
                            ErrorMessage = Strings.EnterValidFreeze;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(asmValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidFreeze;
                            return false;
                        }
                        else if (asmValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidFreeze;
                            return false;
                        }
                        else if (Convert.ToInt32(asmValue) != 1 && Convert.ToInt32(asmValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidFreeze;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(asmValue))
                        {
                            ErrorMessage = Strings.EnterValidFreeze;
                            return false;
                        }
                        break;
                    // Ltm field: answered with EnterValidLtm.
                    case "Ltm":
                        if (string.IsNullOrEmpty(asmValue))
                        {
                            ErrorMessage = Strings.EnterValidLtm;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(asmValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidLtm;
                            return false;
                        }
                        else if (asmValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidLtm;
                            return false;
                        }
                        else if (Convert.ToInt32(asmValue) != 1 && Convert.ToInt32(asmValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidLtm;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(asmValue))
                        {
                            ErrorMessage = Strings.EnterValidLtm;
                            return false;
                        }
                        break;
                    // Pro field: answered with EnterValidPro.
                    case "Pro":
                        if (string.IsNullOrEmpty(asmValue))
                        {
                            ErrorMessage = Strings.EnterValidPro;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(asmValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidPro;
                            return false;
                        }
                        else if (asmValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidPro;
                            return false;
                        }
                        else if (Convert.ToInt32(asmValue) != 1 && Convert.ToInt32(asmValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidPro;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(asmValue))
                        {
                            ErrorMessage = Strings.EnterValidPro;
                            return false;
                        }
                        break;
                    // Ptm field: answered with EnterValidPtm.
                    case "Ptm":
                        if (string.IsNullOrEmpty(asmValue))
                        {
                            ErrorMessage = Strings.EnterValidPtm;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(asmValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidPtm;
                            return false;
                        }
                        else if (asmValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidPtm;
                            return false;
                        }
                        else if (Convert.ToInt32(asmValue) != 1 && Convert.ToInt32(asmValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidPtm;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(asmValue))
                        {
                            ErrorMessage = Strings.EnterValidPtm;
                            return false;
                        }
                        break;
                    // Unlisted level names, null included, are accepted without a test.
                    default:
                        break;
                }
            }
            catch (Exception ex)
            {
                // Thrown conversions are logged and reported with EnterValidAsmLevels.
                ExceptionUtility.LogError(ex, -1, LogHelpers.LogFilePath);
                ErrorMessage = Strings.EnterValidAsmLevels;
                return false;
            }
            return true;
        }

        /// <summary>
        /// The IRP form of the 0/1 flag check, covering only Def, Atp and Ctm. Other level names
        /// pass. A failure returns the message for its field, except that conversion exceptions get
        /// the general EnterValidIrpLevels text.
        /// </summary>
        public static bool ValidateIRPLevels(string irpLevels, string irpValue, ref string ErrorMessage)
        {
            ErrorMessage = string.Empty;
            try
            {
                // Same five tests per case. "Def" comes first here, but case order in a switch
                // does not change which case matches.
                switch (irpLevels)
                {
                    case "Def":
                        if (string.IsNullOrEmpty(irpValue))
                        {
                            ErrorMessage = Strings.EnterValidDef;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(irpValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidDef;
                            return false;
                        }
                        else if (irpValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidDef;
                            return false;
                        }
                        else if (Convert.ToInt32(irpValue) != 1 && Convert.ToInt32(irpValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidDef;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(irpValue))
                        {
                            ErrorMessage = Strings.EnterValidDef;
                            return false;
                        }
                        break;
                    // Atp field: answered with EnterValidAtp.
                    case "Atp":
                        if (string.IsNullOrEmpty(irpValue))
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(irpValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (irpValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (Convert.ToInt32(irpValue) != 1 && Convert.ToInt32(irpValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(irpValue))
                        {
                            ErrorMessage = Strings.EnterValidAtp;
                            return false;
                        }
                        break;
                    // Ctm field: answered with EnterValidCtm.
                    case "Ctm":
                        if (string.IsNullOrEmpty(irpValue))
                        {
                            ErrorMessage = Strings.EnterValidCtm;
                            return false;
                        }
                        else if (string.IsNullOrEmpty(irpValue.Trim()))
                        {
                            ErrorMessage = Strings.EnterValidCtm;
                            return false;
                        }
                        else if (irpValue.Length > 1)
                        {
                            ErrorMessage = Strings.EnterValidCtm;
                            return false;
                        }
                        else if (Convert.ToInt32(irpValue) != 1 && Convert.ToInt32(irpValue) != 0)
                        {
                            ErrorMessage = Strings.EnterValidCtm;
                            return false;
                        }
                        else if (!CommonFunctions.OnlyNumeric(irpValue))
                        {
                            ErrorMessage = Strings.EnterValidCtm;
                            return false;
                        }
                        break;
                    // Any other level name is accepted without a test.
                    default:
                        break;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, LogHelpers.LogFilePath);
                // For example "z" throws in Convert.ToInt32 and is reported here with
                // EnterValidIrpLevels.
                ErrorMessage = Strings.EnterValidIrpLevels;
                return false;
            }
            return true;
        }

        /// <summary>
        /// Following api used to validate scrip for orders
        /// </summary>
        /// <param name="scode"></param>
        /// <returns></returns>
        public static bool ValidateComplexInstrumentsForOrders(string scode, string orderType, ref string ErrorMessage, ref string MessageCategory)
        {
            // Refuses modify, cancel and BUY_ORDER_SLICING_SALE actions on scrips whose master
            // record has a statergyID other than -1, with one message per action and the strOrder
            // category. New orders, codes that do not parse, and other order types all return
            // true. A parsed code must be a key of objScripMasterDictAll, because it is read by
            // index with no ContainsKey test.
            long lScode = -1;
            if (long.TryParse(scode, out lScode))
            {
                // NEW orders skip the strategy lookup, so they pass whatever the scrip is.
                if (orderType != Constants.NEW)
                {
                    // -1 is the only statergyID that counts as "not a strategy scrip". Any other
                    // value sends the order type through the branches below.
                    if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[lScode].statergyID != -1)
                    {
                        if (orderType == Constants.MODIFY)
                        {
                            ErrorMessage = Strings.StrategyPasswordChangeOrderModificationErrorMessage;
                            // strOrder is set as the category here, where most other methods in
                            // this file use strMsgBox.
                            MessageCategory = Strings.strOrder;
                            return false;
                        }
                        else if (orderType == Constants.CANCEL)
                        {
                            ErrorMessage = Strings.StrategyPasswordChangeOrderCancellationErrorMessage;
                            MessageCategory = Strings.strOrder;
                            return false;
                        }
                        else if (orderType == Constants.BUY_ORDER_SLICING_SALE)
                        {
                            ErrorMessage = Strings.StrategyPasswordChangeOrderSaleErrorMessage;
                            MessageCategory = Strings.strOrder;
                            return false;
                        }
                    }
                }
            }
            // Also reached for a strategy scrip whose order type is none of MODIFY, CANCEL or
            // BUY_ORDER_SLICING_SALE.
            return true;
        }

        public static bool ValidateSegLoginForOrders1(string scode, ref string ErrorMessage, ref string MessageCategory, bool isBowChecked = false)
        {
            // The TryParse result is not checked. A code that fails to parse leaves 0 here, and
            // key 0 is then read from objScripMasterDictAll.
            long lScripCode = 0;
            long.TryParse(scode, out lScripCode);
            // Starts true and is only ever set to false. The segment branches below exclude one
            // another, so at most one message is written.
            bool result = true;
            TerminalStatus terminalStatus = TerminalStatus.GETInstance;

            // When the session is not logged in, no segment check runs and the method returns
            // true.
            if (terminalStatus.IsLoggedIN)
            {
                // With BOW allowed, segment 1 depends on the isBowChecked flag. Segments 2 to 5
                // only need a ZALVITRO terminal, and segment 7 is not checked on this path.
                if (TerminalStatus.GETInstance.IsBowAllowed)
                {
                    // Example: segment 1 with isBowChecked true and IsBOWLoggedIN false fails;
                    // with isBowChecked false it fails only when IsEqConnected is false. Both
                    // failures give EnterValidModeOfLogin.
                    if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[lScripCode].segmentNo == 1)
                    {
                        if ((isBowChecked && !terminalStatus.IsBOWLoggedIN) || (!isBowChecked && !terminalStatus.IsEqConnected))
                        {
                            ErrorMessage = Strings.EnterValidModeOfLogin;
                            MessageCategory = Strings.strMsgBox;
                            result = false;
                        }
                    }
                    else if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[lScripCode].segmentNo == 2)
                    {
                        // Segment 2 needs IsZalvitroTerminal and otherwise reports
                        // EnterValidEQLogin.
                        if (!TerminalStatus.GETInstance.IsZalvitroTerminal)
                        {
                            ErrorMessage = Strings.EnterValidEQLogin;
                            MessageCategory = Strings.strMsgBox;
                            result = false;
                        }
                    }
                    else if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[lScripCode].segmentNo == 3)
                    {
                        // Segment 3 needs IsZalvitroTerminal and otherwise reports the currency
                        // derivatives message.
                        if (!TerminalStatus.GETInstance.IsZalvitroTerminal)
                        {
                            ErrorMessage = Strings.EnterValidCurrencyDerivativesLogin;
                            MessageCategory = Strings.strMsgBox;
                            result = false;
                        }
                    }
                    else if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[lScripCode].segmentNo == 4)
                    {
                        // Segments 4 and 5 both report EnterValidCommodityLogin when the terminal
                        // is not ZALVITRO.
                        if (!TerminalStatus.GETInstance.IsZalvitroTerminal)
                        {
                            ErrorMessage = Strings.EnterValidCommodityLogin;
                            MessageCategory = Strings.strMsgBox;
                            result = false;
                        }
                    }
                    else if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[lScripCode].segmentNo == 5)
                    {
                        if (!TerminalStatus.GETInstance.IsZalvitroTerminal)
                        {
                            ErrorMessage = Strings.EnterValidCommodityLogin;
                            MessageCategory = Strings.strMsgBox;
                            result = false;
                        }
                    }
                }
                else if (!terminalStatus.IsEqConnected && CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[lScripCode].segmentNo == 2)
                {
                    // Without BOW allowed, each segment needs its own connection flag: 2 equity, 3
                    // currency, 4 and 5 commodity, and 7 the BOW login. Segment 1 and unlisted
                    // segments are not checked on this path. Example: a segment 3 scrip with
                    // IsCurrConnected false fails here, whatever the equity flag is.
                    ErrorMessage = Strings.EnterValidEQLogin;
                    MessageCategory = Strings.strMsgBox;
                    result = false;
                }
                else if (!terminalStatus.IsCurrConnected && CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[lScripCode].segmentNo == 3)
                {
                    // Reached only for segment 3 scrips while the currency connection is down.
                    ErrorMessage = Strings.EnterValidCurrencyDerivativesLogin;
                    MessageCategory = Strings.strMsgBox;
                    result = false;
                }
                else if (!terminalStatus.IsCOMConnected && CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[lScripCode].segmentNo == 4)
                {
                    // Segments 4 and 5 both depend on IsCOMConnected and share the commodity
                    // message.
                    ErrorMessage = Strings.EnterValidCommodityLogin;
                    MessageCategory = Strings.strMsgBox;
                    result = false;
                }
                else if (!terminalStatus.IsCOMConnected && CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[lScripCode].segmentNo == 5)
                {
                    ErrorMessage = Strings.EnterValidCommodityLogin;
                    MessageCategory = Strings.strMsgBox;
                    result = false;
                }
                else if (!terminalStatus.IsBOWLoggedIN && CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[lScripCode].segmentNo == 7)
                {
                    // Segment 7 scrips need IsBOWLoggedIN on this path and otherwise report
                    // EnterValidBowLogin.
                    ErrorMessage = Strings.EnterValidBowLogin;
                    MessageCategory = Strings.strMsgBox;
                    result = false;
                }
            }
            // True when not logged in, when the scrip's segment is not covered by the current
            // path, or when its needed connection is up.
            return result;
        }

        public static bool ValidateScripCode1OddLot(string scode, ref string ErrorMessage, ref string MessageCategory)
        {
            // Checks a scrip code for the odd-lot path: not empty, at most 18 characters after
            // trimming, numeric, and present in objScripMasterDictAll. Segment 7 is refused only
            // when the caller flags it.
            long longScripCode = 0;
            try
            {
                string strErrorMessage = string.Empty;
                // The incoming ErrorMessage is an input flag. When it equals EnterValidScripCode
                // it moves into strErrorMessage and is cleared, which turns on the segment 7
                // refusal below. Any other incoming text stays in ErrorMessage, including when the
                // code passes.
                if (ErrorMessage == Strings.EnterValidScripCode)
                {
                    strErrorMessage = ErrorMessage;
                    ErrorMessage = string.Empty;
                }

                if (!string.IsNullOrEmpty(scode))
                {
                    // Trims both ends, so "  500325 " becomes "500325" before the length and parse
                    // tests.
                    scode = scode.TrimStart().TrimEnd();
                    // The limit is applied before parsing. Any 18-digit number fits in a long,
                    // whose maximum has 19 digits, so a digit-only code that passes here cannot
                    // overflow TryParse.
                    if (scode.Length > 18)
                    {
                        ErrorMessage = Strings.ScripCodeLengthMessage;
                        MessageCategory = Strings.strMsgBox;
                        return false;
                    }
                    // A code with letters, such as "50A325", fails TryParse and gets
                    // EnterValidNumber.
                    if (long.TryParse(scode, out longScripCode))
                    {
                        // Codes that parse but are unknown to the all-segment master are refused
                        // with ValidScripCode.
                        if (!CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll.ContainsKey(longScripCode))
                        {
                            ErrorMessage = Strings.ValidScripCode;
                            MessageCategory = Strings.strMsgBox;
                            return false;
                        }
                        else if (strErrorMessage == Strings.EnterValidScripCode && (CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[longScripCode].segmentNo == 7))
                        {
                            // Segment 7 codes are refused with BOE_Error only when the caller
                            // passed the EnterValidScripCode flag. Without the flag they pass.
                            ErrorMessage = BOE_Error;
                            MessageCategory = Strings.strMsgBox;
                            return false;
                        }
                    }
                    else
                    {
                        ErrorMessage = Strings.EnterValidNumber;
                        MessageCategory = Strings.strMsgBox;
                        return false;
                    }
                }
                else
                {
                    // Null or empty input is refused before trimming. A blank "   " is not empty,
                    // so it goes on to TryParse and fails there with EnterValidNumber.
                    ErrorMessage = Strings.EnterScripCode;
                    MessageCategory = Strings.strMsgBox;
                    return false;
                }
            }
            catch (Exception ex)
            {
                // An exception is logged and the method then falls through to return true.
                ExceptionUtility.LogError(ex, -1, LogHelpers.LogFilePath);

            }
            return true;
        }

        public static bool ValidateScripCode1(string scode, ref string ErrorMessage, ref string MessageCategory)
        {
            // Main scrip code check. It trims and length-limits like the odd-lot form, then
            // applies either the order-slicing rules or the all-master rules. Both paths then need
            // the code in objScripMasterDictAll, and a segment 1 code also in
            // objMastertxtDictBaseZALVITRO with no 'C' instrument type.
            long longScripCode = 0;
            try
            {
                string strErrorMessage = string.Empty;
                // Same input flag as the odd-lot check: EnterValidScripCode in ErrorMessage turns
                // on the segment 7 refusal and is then cleared.
                if (ErrorMessage == Strings.EnterValidScripCode)
                {
                    strErrorMessage = ErrorMessage;
                    ErrorMessage = string.Empty;
                }

                if (!string.IsNullOrEmpty(scode))
                {
                    // Trimmed before the 18-character limit, so surrounding spaces do not count
                    // toward it.
                    scode = scode.TrimStart().TrimEnd();
                    if (scode.Length > 18)
                    {
                        ErrorMessage = Strings.ScripCodeLengthMessage;
                        MessageCategory = Strings.strMsgBox;
                        return false;
                    }
                    if (long.TryParse(scode, out longScripCode))
                    {
                        // MessageCategory is read as input here. When the caller set it to
                        // strsOrderSlicing, the code is checked against the segment masters and
                        // not against objScripMasterDictAll. It is overwritten only on failure, so
                        // a passing code keeps that value.
                        if(MessageCategory == Strings.strsOrderSlicing)
                        {
                            // A non-ZALVITRO terminal, or the BOWNSE segment, is validated against the
                            // NSE equity master. Otherwise the ZALVITRO master is used and instrument
                            // type 'C' is refused.
                            if (!TerminalStatus.GETInstance.IsZalvitroTerminal || OrderSlicingViewModel.GetInstance.SelectedSegment == Enumerations.SegmentId.BOWNSE.ToString())
                            {
                                if (!CommonFrontEnd.SharedMemories.MasterSharedMemory.objNseEquityMasterDictBaseZALVITRO.ContainsKey(longScripCode))
                                {
                                    // On the slicing path an unknown equity-side code gets the
                                    // equity-specific message ValidEQScripCode and not
                                    // ValidScripCode.
                                    ErrorMessage = Strings.ValidEQScripCode;
                                    MessageCategory = Strings.strMsgBox;
                                    return false;
                                }
                            }
                            else if (!CommonFrontEnd.SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(longScripCode) || CommonFrontEnd.SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO[longScripCode].InstrumentType == 'C')
                            {
                                // The segment 7 BOE_Error check does not run on the slicing path.
                                ErrorMessage = Strings.ValidScripCode;
                                MessageCategory = Strings.strMsgBox;
                                return false;
                            }
                        }
                        else
                        {
                            // Non-slicing path: the same existence test and flagged segment 7
                            // refusal as the odd-lot check.
                            if (!CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll.ContainsKey(longScripCode))
                            {
                                ErrorMessage = Strings.ValidScripCode;
                                MessageCategory = Strings.strMsgBox;
                                return false;
                            }
                            else if (strErrorMessage == Strings.EnterValidScripCode && (CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[longScripCode].segmentNo == 7))
                            {
                                ErrorMessage = BOE_Error;
                                MessageCategory = Strings.strMsgBox;
                                return false;
                            }
                        }
                    }
                    else
                    {
                        // Reached when TryParse fails, such as for "12.5" or "ABC".
                        ErrorMessage = Strings.EnterValidNumber;
                        MessageCategory = Strings.strMsgBox;
                        return false;
                    }
                    // This runs for both paths. On the slicing path the code was not looked up in
                    // objScripMasterDictAll, so an absent key is refused here.
                    if (!CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll.ContainsKey(longScripCode) || (CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[longScripCode].segmentNo == 1 && !CommonFrontEnd.SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(longScripCode)))
                    {
                        // Example: a segment 1 code found in objScripMasterDictAll but missing
                        // from objMastertxtDictBaseZALVITRO is refused here with ValidScripCode
                        // before its instrument type is read.
                        ErrorMessage = Strings.ValidScripCode;
                        MessageCategory = Strings.strMsgBox;
                        return false;
                    }
                    // Only segment 1 codes get the instrument-type test. Codes in other segments
                    // pass once they exist in objScripMasterDictAll.
                    if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[longScripCode].segmentNo == 1)
                    {
                        // Segment 1 codes were checked above to exist in objMastertxtDictBaseZALVITRO.
                        // Instrument type 'C' is refused with the auction message.
                        if (CommonFrontEnd.SharedMemories.MasterSharedMemory.objMastertxtDictBaseZALVITRO[longScripCode].InstrumentType == 'C')
                        {
                            // The refusal uses NotAllowedForAuctionScrips, so 'C' codes get the
                            // auction message rather than a general invalid-code message.
                            ErrorMessage = Strings.NotAllowedForAuctionScrips;
                            MessageCategory = Strings.strMsgBox;
                            return false;
                        }
                    }
                }
                else
                {
                    // Null or empty scode; whitespace-only input instead goes on to fail TryParse.
                    ErrorMessage = Strings.EnterScripCode;
                    MessageCategory = Strings.strMsgBox;
                    return false;
                }
            }
            catch (Exception ex)
            {
                // After a logged exception the method falls through and returns true.
                ExceptionUtility.LogError(ex, -1, LogHelpers.LogFilePath);

            }
            return true;
        }

        public static bool ValidateAuctionScripCode1(string scode, ref string ErrorMessage, ref string MessageCategory)
        {
            // Checks a code for the auction screens against MainWindowVM.AuctionMaster, not the
            // scrip masters. The incoming ErrorMessage is not read or cleared, so on success it
            // keeps whatever the caller passed.
            long longScripCode = 0;
            try
            {
                if (!string.IsNullOrEmpty(scode))
                {
                    scode = scode.TrimStart().TrimEnd();
                    // At most 7 characters. Every 7-digit number fits in an int, so the
                    // Convert.ToInt32 below cannot overflow for a code that passed TryParse.
                    if (scode.Length > 7)
                    {
                        ErrorMessage = Strings.ScripCodeLengthMessage;
                        MessageCategory = Strings.strMsgBox;
                        return false;
                    }
                    // Parsed as a long and then narrowed with Convert.ToInt32, because
                    // AuctionMaster is looked up by int key. For example "1234567" looks up key
                    // 1234567.
                    if (long.TryParse(scode, out longScripCode))
                    {
                        if (!CommonFrontEnd.ViewModel.MainWindowVM.AuctionMaster.ContainsKey(Convert.ToInt32(longScripCode)))
                        {
                            // A numeric code with no auction entry is refused with ValidScripCode.
                            ErrorMessage = Strings.ValidScripCode;
                            MessageCategory = Strings.strMsgBox;
                            return false;
                        }
                    }
                    else
                    {
                        // Non-numeric input such as "12A" ends here with EnterValidNumber.
                        ErrorMessage = Strings.EnterValidNumber;
                        MessageCategory = Strings.strMsgBox;
                        return false;
                    }
                }
                else
                {
                    // Null or empty input; there is no segment or BOE check on this path.
                    ErrorMessage = Strings.EnterScripCode;
                    MessageCategory = Strings.strMsgBox;
                    return false;
                }
            }
            catch (Exception ex)
            {
                // Exceptions are logged and the method then returns true.
                ExceptionUtility.LogError(ex, -1, LogHelpers.LogFilePath);

            }
            return true;
        }

        public static bool ValidateScripID1(string scripID, ref string ErrorMessage, ref string MessageCategory)
        {
            // Checks a typed scrip ID by length and by presence in objScripMasterDictMap. A failed
            // length test does not return early, so a later failure can overwrite its message.
            bool result = true;

            string strErrorMessage = string.Empty;
            // Same EnterValidScripCode input flag as the scrip code checks, here turning on the
            // segment 7 refusal for IDs.
            if (ErrorMessage == Strings.EnterValidScripCode)
            {
                strErrorMessage = ErrorMessage;
                ErrorMessage = string.Empty;
            }
            if (!string.IsNullOrEmpty(scripID))
            {
                scripID = scripID.TrimStart().TrimEnd();
                // The ID is mapped to a code and the code to a segment through CommonFunctions.
                // The segment then decides both the BOE refusal and the length limit.
                long lScode = CommonFunctions.GetScripCodeFromScripID(scripID);
                int segmentNo = CommonFunctions.GetSegmentFromScripCode(lScode);
                // A flagged segment 7 ID returns at once with BOE_Error and skips the map lookup.
                if (strErrorMessage == Strings.EnterValidScripCode && (segmentNo == 7))
                {
                    ErrorMessage = BOE_Error;
                    MessageCategory = Strings.strMsgBox;
                    return false;
                }
                else if (segmentNo == 2)
                {
                    // Segment 2 IDs may have up to 50 characters and all others up to 36. Example:
                    // a 40-character ID passes in segment 2 but fails in segment 3.
                    if (scripID.Length > 50)
                    {
                        ErrorMessage = Strings.ScripIdLengthMessage;
                        MessageCategory = Strings.strMsgBox;
                        result = false;
                    }
                }
                else if (scripID.Length > 36)
                {
                    ErrorMessage = Strings.ScripIdLengthMessage;
                    MessageCategory = Strings.strMsgBox;
                    result = false;
                }

                // Runs even after a length failure. If the ID is also missing from
                // objScripMasterDictMap, ValidScripId replaces the length message. The lookup uses
                // the trimmed ID without changing its case.
                if (!CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictMap.ContainsKey(scripID))
                {
                    ErrorMessage = Strings.ValidScripId;
                    MessageCategory = Strings.strMsgBox;
                    result = false;
                }

            }
            else
            {
                // Null or empty scripID; there is no trimming check for whitespace-only input,
                // which goes through the lookups above.
                ErrorMessage = Strings.EnterScripId;
                MessageCategory = Strings.strMsgBox;
                result = false;
            }
            // True only when no branch above has set it false.
            return result;
        }

        public static bool ValidateAuctionScripID1(string scripID, ref string ErrorMessage, ref string MessageCategory)
        {
            // Checks an auction scrip ID by length and by a match in MainWindowVM.AuctionMaster.
            // It returns a single result with no exception handling.
            bool result = true;
            if (!string.IsNullOrEmpty(scripID))
            {
                scripID = scripID.TrimStart().TrimEnd();
                // The 36-character limit is applied to every ID here, with no per-segment
                // exception. An over-length ID skips the lookup because of the else-if.
                if (scripID.Length > 36)
                {
                    ErrorMessage = Strings.ScripIdLengthMessage;
                    MessageCategory = Strings.strMsgBox;
                    result = false;
                }
                else if (CommonFrontEnd.ViewModel.MainWindowVM.AuctionMaster.Values.Any(x => x.ScripId_ca.Trim().ToUpper() == scripID.Trim().ToUpper()) == false)
                {
                    // Reached when no AuctionMaster entry has a ScripId_ca that, trimmed and
                    // upper-cased, equals the trimmed, upper-cased input. The test scans every
                    // entry. Example: input "abc" matches a stored "ABC ".
                    ErrorMessage = Strings.ValidScripId;
                    MessageCategory = Strings.strMsgBox;
                    result = false;
                }
            }
            else
            {
                ErrorMessage = Strings.EnterScripId;
                MessageCategory = Strings.strMsgBox;
                result = false;
            }
            return result;
        }

        public static bool ValidateScodeVsScripId1(string scode, string scripID, ref string ErrorMessage, ref string MessageCategory)
        {
            // Checks that a scrip code and a scrip ID refer to the same master record, and reports
            // a mismatch message.
            bool result = true;
            long lScripCode = 0;
            // The null-conditional leaves a null input as null. TryParse then fails on a null
            // scode, so the method returns true without comparing.
            scode = scode?.TrimStart().TrimEnd();
            scripID = scripID?.TrimStart().TrimEnd();
            // When the code parses, it must be a key of objScripMasterDictAll and scripID must be
            // non-null, since both are used directly in the comparison.
            if (long.TryParse(scode, out lScripCode))
            {
                // The comparison ignores case and surrounding spaces on both sides, so " abc"
                // matches a stored "ABC".
                if (scripID.Trim().ToUpper() != CommonFrontEnd.SharedMemories.MasterSharedMemory.objScripMasterDictAll[lScripCode].ScripId.Trim().ToUpper())
                {
                    ErrorMessage = Strings.ScripCodeScripIdMisMatchErrorMsg;
                    MessageCategory = Strings.strMsgBox;
                    result = false;
                }
            }                    
            // True when the code does not parse or when the IDs match.
            return result;
        }

        public static bool ValidateBuySellField1(string BSIndicator,  ref string ErrorMessage, ref string MessageCategory)
        {
            // Checks the buy/sell indicator against Constants.STRING_BUY and
            // Constants.STRING_SELL, with different messages for a missing value and a wrong one.
            try
            {
                // A null indicator stays null here and is caught by the empty test below.
                BSIndicator = BSIndicator?.TrimStart().TrimEnd();

                if (string.IsNullOrEmpty(BSIndicator))
                {
                    ErrorMessage = Strings.SelectFromDDBuySell;
                    MessageCategory = Strings.strMsgBox;
                    return false;
                }
                // String.Equals here is an exact, case-sensitive match, so the input must equal
                // one of the two constants as written.
                if (!BSIndicator.Equals(Constants.STRING_BUY) && !BSIndicator.Equals(Constants.STRING_SELL))
                {
                    ErrorMessage = Strings.InvalidInputBuySell;
                    MessageCategory = Strings.strMsgBox;
                    return false;
                }
                // Runs after the match test, so the input passes only if it equals one of the two
                // constants and is also one character long.
                if (BSIndicator.Length > 1)
                {
                    ErrorMessage = Strings.InvalidInputBuySell;
                    MessageCategory = Strings.strMsgBox;
                    return false;
                }
            }
            catch (System.Exception ex)
            {
                // Any exception is logged and reported with the general EnterValidInput message.
                ExceptionUtility.LogError(ex, -1, LogHelpers.LogFilePath);
                ErrorMessage = Strings.EnterValidInput;
                MessageCategory = Strings.strMsgBox;
                return false;
            }
            // Reached only when the indicator is non-empty, matches a constant and has one
            // character.
            return true;
        }
    }
}
