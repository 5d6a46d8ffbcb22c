/*
 * Validates prices, quantities and an odd-lot retention choice typed into order screens. Each
 * method takes raw text and returns true or false, writing the reason into the ref ErrorMessage
 * and usually MessageCategory, though some failure paths leave the category untouched. The price
 * validators parse the text and scale it to integer units by 10^precision unless the caller passes
 * InPaise 'P'. They then run format checks and a MAXRATELIMIT range check, followed, depending on
 * the method, by checks against a parent instruction's condition price, circuit limits, or an
 * auction cut-off and tick. Scrip data is read from the static dictionaries in MasterSharedMemory,
 * BroadcastMasterMemory and MainWindowVM. ValidateAuctionPrice1 stores the scrip's decimal count
 * in the shared static decimalPoint field before using it for scaling.
 */
using BroadcastMaster;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel;
using System;
using System.Linq;


namespace CommonFrontEnd.Common
{
    public abstract partial class Validations
    {
        /// <summary>
        /// Checks a price on institutional order screens in stages: input format, sign rules, the
        /// MAXRATELIMIT range, the parent instruction's CAP condition price, and finally the
        /// scrip's circuit band. Only the circuit stage can return true after prompting the user;
        /// every earlier failure returns false with a message. screenName and parentInstructionID
        /// decide whether the parent check runs, and both are also passed, with splitInstructionID,
        /// to the error-log entry.
        /// </summary>
        public static bool ValidateInstitutionConditionPrice(string scode, string rate, ref string ErrorMessage, ref string MessageCategory, string screenName, int parentInstructionID, int splitInstructionID, char InPaise = 'R')
        {

            #region Error Log details
            // Only sInstitutionOrderID is filled in, with the out-of-band rate, before the log
            // call; the other three go to the log as empty strings.
            string sInstitutionOrderID = string.Empty;
            string sParticipantOrderID = string.Empty;
            string sSender = string.Empty;
            string sParticipantID = string.Empty;
            #endregion

            //Null Check
            if (string.IsNullOrEmpty(rate))
            {
                // Null or empty input fails before any scrip lookup, with the message set to the
                // fixed text "X".
                ErrorMessage = "X";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            // An unparsable scode leaves oScripId at 0, and that value is the key used for every
            // scrip lookup below; the scrip must be present in objScripMasterDictAll because it is
            // indexed directly.
            long oScripId = 0;
            long.TryParse(scode, out oScripId);
            decimal strategyTickSize = Convert.ToDecimal(MasterSharedMemory.objScripMasterDictAll[oScripId].TickSize);
            double pDisclosedQty = 0, rt = 0;
            long lTemp = 0;

            // Default Double.TryParse accepts surrounding white space, a leading sign and the
            // current culture's group separators, so " 1,000 " can parse as 1000.
            bool result = Double.TryParse(rate, out pDisclosedQty);

            if (!result)
            {
                ErrorMessage = "Please Enter Valid Price.";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            // The scrip's Precision sets the power of ten used to scale the typed price.
            int oScriPrecision = MasterSharedMemory.objScripMasterDictAll[oScripId].Precision;

            // With InPaise 'P' the input is taken as already scaled; otherwise "250" with
            // Precision 2 becomes rt = 25000, and with Precision 4 becomes 2500000.
            if (InPaise == 'P')
                rt = pDisclosedQty;
            else // logic change for additional decimal place. 100=>10^Precision 
            {
                rt = Convert.ToDouble(pDisclosedQty * Math.Pow(10, oScriPrecision));
                lTemp = Convert.ToInt64(rt);
            }

            string PCase = string.Empty;

            //Checks the Decimals
            int cntDecimal = rate.Count(s => s == '.');
            // Any '.' fails here, so only whole numbers reach the later checks; "250.5" is
            // rejected even though it parsed above.
            if (cntDecimal > 0)
            {
                ErrorMessage = "Please Enter Valid Price.";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }
            // Trimming before the sign checks lets StartsWith see the first real character, so "
            // -5" is treated as starting with '-'.
            rate = rate.TrimStart().TrimEnd();

            //Checks minus
            int cntMinus = rate.Count(s => s == '-');
            if (cntMinus > 1)
            {
                ErrorMessage = "Invalid Price";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            if (rate.Contains(".") && rate.StartsWith(".") && rate.EndsWith("."))
            {
                ErrorMessage = "Invalid Price";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            if (rate.Contains("-") && rate.StartsWith("-") && rate.EndsWith("-"))
            {
                ErrorMessage = "Invalid Price";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }



            // For non-strategy scrips (statergyID == -1) outside the CDS segment, a leading '-' is
            // refused with the negative-price message. Strategy and CDS scrips skip this block, so
            // a negative price can reach the range check below.
            if (MasterSharedMemory.objScripMasterDictAll[oScripId].statergyID == -1 && MasterSharedMemory.objScripMasterDictAll[oScripId].segmentNo != (int)Solace.enmSegment.CDS)   //condition for strategy scrip case, minus price allowed
            {
                // Checks minus 
                int cntAfterMinus = rate.Count(s => s == '-');
                if (cntAfterMinus > 1)
                {
                    ErrorMessage = CommonMessages.msgCatNegPriceNotAllowed;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }

                if (cntAfterMinus == 1)
                {
                    if (rate.StartsWith("-"))
                    {
                        ErrorMessage = CommonMessages.msgCatNegPriceNotAllowed;
                        MessageCategory = CommonMessages.msgCatInformation;
                        return false;
                    }
                }
            }

            //Check Decimal
            int cntAfterDecimal;
            cntAfterDecimal = rate.Count(s => s == '.');

            if (cntAfterDecimal == 1)
            {
                PCase = rate.Substring(rate.IndexOf('.'), rate.Length - rate.IndexOf('.'));
                if (PCase.Length > 3 && oScriPrecision == 2)
                {
                    ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }
                else if (PCase.Length > 5 && oScriPrecision == 4)
                {
                    ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }

            }

            // Strategy or CDS scrips accept any scaled price within ±MAXRATELIMIT, so zero and
            // negatives pass; the same bound applies for either precision.
            if ((MasterSharedMemory.objScripMasterDictAll[oScripId].statergyID != -1) || (MasterSharedMemory.objScripMasterDictAll[oScripId].segmentNo == (int)Solace.enmSegment.CDS))
            {
                if (oScriPrecision == 4)
                {
                    if (Convert.ToDouble(rt) > MAXRATELIMIT || Convert.ToDouble(rt) < -MAXRATELIMIT)
                    {
                        ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                        MessageCategory = CommonMessages.msgCatInformation;
                        return false;
                    }
                }
                else
                {
                    if (Convert.ToDouble(rt) > MAXRATELIMIT || Convert.ToDouble(rt) < -MAXRATELIMIT)
                    {
                        ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                        MessageCategory = CommonMessages.msgCatInformation;
                        return false;
                    }
                }
            }
            else
            {
                // All other scrips need a scaled price above zero and no greater than
                // MAXRATELIMIT; "0" gives rt = 0 and fails here with the zero-price message.
                if (Convert.ToDouble(rt) <= 0)
                {
                    ErrorMessage = CommonMessages.msgCatPriceStrategyCanNotBeZero;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }
                if (oScriPrecision == 4)
                {
                    if (rt > MAXRATELIMIT)
                    {
                        ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                        MessageCategory = CommonMessages.msgCatInformation;
                        return false;
                    }
                }
                else
                {
                    if (rt > MAXRATELIMIT)
                    {
                        ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                        MessageCategory = CommonMessages.msgCatInformation;
                        return false;
                    }
                }

            }

            #region Validate Order with Parent (Enhanced VWAP order) Condition based on buy order or sell order
            // The parent check is skipped when the logged-in role, compared as a string with the
            // Trader enum name, is Trader.
            if (SharedMemories.SIngletonClass.GETInstance.Role != Enumerations.Role.Trader.ToString())
            {
                // Runs only for child orders of a parent instruction (id > 0) entered from the
                // listed screens. screenName is lower-cased and matched exactly, except that any
                // name containing "basket order" counts. The parent must exist in
                // ParentInstructionMemory, since it is indexed directly.
                if (parentInstructionID > 0 && (screenName.ToLower() == "institution order entry" || screenName.ToLower().Contains("basket order") || screenName.ToLower() == "order amendment" || screenName.ToLower() == "quick order"))
                {
                    // For a CAP parent that is not a buy, the child price must not exceed the
                    // parent's condition price. The message is set and false is returned.
                    if (MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionID].BuyOrSell != clsConstants.BUY && MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionID].PriceCondition == PriceConditionType.CAP)
                    {
                        // The comparison uses the price as typed (pDisclosedQty), not the scaled
                        // rt, against ConditionPriceSort converted to decimal; this failure leaves
                        // MessageCategory as the caller passed it.
                        decimal iConditionPrice = 0;
                        iConditionPrice = Convert.ToDecimal(MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionID].ConditionPriceSort);
                        if (iConditionPrice < (Convert.ToDecimal(pDisclosedQty)))
                        {
                            ErrorMessage = "Price should be less than or equal to Parent Order Condition Price.";
                            return false;
                        }
                    }

                    // For a CAP parent that is not a sell, the child price must be at least the
                    // condition price, so a condition of 250 rejects a typed 249. A parent whose
                    // BuyOrSell is neither constant meets both checks and must match the condition
                    // price exactly.
                    if (MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionID].BuyOrSell != clsConstants.SELL && MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionID].PriceCondition == PriceConditionType.CAP)
                    {
                        decimal iConditionPrice = 0;
                        iConditionPrice = Convert.ToDecimal(MainWindowVM.GetInstance.ParentInstructionMemory[parentInstructionID].ConditionPriceSort);
                        if (iConditionPrice > (Convert.ToDecimal(pDisclosedQty)))
                        {
                            ErrorMessage = "Price should be greater than or equal to Parent Order Condition Price.";
                            return false;
                        }
                    }
                }
            }


            #endregion


            // Circuit limits come from the broadcast detail dictionary when it holds the scrip,
            // and from objDicDP otherwise. When IsPriceValidationNo is set, both are skipped and
            // the method ends with true.
            if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(oScripId)))
            {
                if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict != null)
                {
                    if (!IsPriceValidationNo)
                    {
                        // The limits are compared directly with rt. The display strings divide by
                        // 100 and show two decimals, so a lower limit of 24000 appears as 240.00.
                        double iCKTMsg = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(oScripId)].LowerCktLmt_l;
                        double iCKThighMsg = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(oScripId)].UpperCktLmt_l;
                        string LCT = string.Format("{0:0.00}", Convert.ToDecimal(iCKTMsg) / 100);
                        string HCT = string.Format("{0:0.00}", Convert.ToDecimal(iCKThighMsg) / 100);
                        string cktRate = string.Format("{0:0.00}", Convert.ToDecimal(rt) / 100);
                        // A price outside [lower, upper] is not a hard failure: it is logged and
                        // the user is asked to confirm. With limits 24000..26000, rt 27000
                        // prompts, while rt 25000 returns true at once.
                        if (rt < iCKTMsg || rt > iCKThighMsg)
                        {
                            string cktMessage = CommonMessages.msgCatCircuitMessage1 + cktRate + CommonMessages.msgCatCircuitMessage2 + HCT + CommonMessages.msgCatCircuitMessage3 + LCT + CommonMessages.msgCatCircuitMessage4;

                            #region Error Log
                            //Log in file if OES Error = Rate Out Of Circuit Band
                            sInstitutionOrderID = "OES Error: " + cktRate;
                            // The log entry carries "OES Error: <rate>" in the institution order
                            // id slot, plus the composed circuit message and the parent and split
                            // instruction ids.
                            CommonFunctions.WriteIntoInstitueErrorLogFile(ErrorType.success, screenName, sInstitutionOrderID, sParticipantOrderID, sSender, sParticipantID, cktMessage, parentInstructionID, splitInstructionID);
                            #endregion


                            // Modal Yes/No prompt: Yes returns true and any other result returns
                            // false. Neither ErrorMessage nor MessageCategory is set on this path.
                            System.Windows.MessageBoxResult cktRes = System.Windows.MessageBox.Show(cktMessage, "Confirm!!!", System.Windows.MessageBoxButton.YesNo);
                            return cktRes == System.Windows.MessageBoxResult.Yes ? true : false;
                        }
                        return true;
                    }
                }
            }
            else if (MasterSharedMemory.objDicDP != null && MasterSharedMemory.objDicDP.ContainsKey(Convert.ToInt32(oScripId)))
            {
                if (!IsPriceValidationNo)
                {
                    // The same band check as above, using the long circuit prices from objDicDP;
                    // the null test before ContainsKey keeps an absent dictionary from being
                    // queried.
                    long iCKTMsg = MasterSharedMemory.objDicDP[Convert.ToInt32(oScripId)].LowerCircuitPrice;
                    long iCKThighMsg = MasterSharedMemory.objDicDP[Convert.ToInt32(oScripId)].UpperCircuitePrice;
                    string LCT = string.Format("{0:0.00}", Convert.ToDecimal(iCKTMsg) / 100);
                    string HCT = string.Format("{0:0.00}", Convert.ToDecimal(iCKThighMsg) / 100);
                    string cktRate = string.Format("{0:0.00}", Convert.ToDecimal(rt) / 100);
                    if (rt < iCKTMsg || rt > iCKThighMsg)
                    {
                        string cktMessage = CommonMessages.msgCatCircuitMessage1 + cktRate + CommonMessages.msgCatCircuitMessage2 + HCT + CommonMessages.msgCatCircuitMessage3 + LCT + CommonMessages.msgCatCircuitMessage4;

                        #region Error Log
                        //Log in file if OES Error = Rate Out Of Circuit Band
                        sInstitutionOrderID = "OES Error: " + cktRate;
                        CommonFunctions.WriteIntoInstitueErrorLogFile(ErrorType.success, screenName, sInstitutionOrderID, sParticipantOrderID, sSender, sParticipantID, cktMessage, parentInstructionID, splitInstructionID);
                        #endregion

                        System.Windows.MessageBoxResult cktRes = System.Windows.MessageBox.Show(cktMessage, "Confirm!!!", System.Windows.MessageBoxButton.YesNo);
                        return cktRes == System.Windows.MessageBoxResult.Yes ? true : false;
                    }
                }
            }
            // Reached when no circuit source holds the scrip, when price validation is turned off,
            // or after an in-band objDicDP check.
            return true;
        }


        /// <summary>
        /// Checks an order-slicing price with the same parsing, format and MAXRATELIMIT steps as
        /// ValidateInstitutionConditionPrice, but with no parent, circuit or prompt stage. The
        /// result therefore depends only on the input text and the scrip master entry.
        /// </summary>
        public static bool ValidateValueForOrderSlicing(string scode, string rate, ref string ErrorMessage, ref string MessageCategory, char InPaise = 'R')
        {
            //Null Check
            if (string.IsNullOrEmpty(rate))
            {
                ErrorMessage = "X";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }
            // As in the institution method, an unparsable scode falls back to key 0 in
            // objScripMasterDictAll.
            long oScripId = 0;
            long.TryParse(scode, out oScripId);
            decimal strategyTickSize = Convert.ToDecimal(MasterSharedMemory.objScripMasterDictAll[oScripId].TickSize);
            double pDisclosedQty = 0, rt = 0;
            long lTemp = 0;

            bool result = Double.TryParse(rate, out pDisclosedQty);

            if (!result)
            {
                ErrorMessage = "Please Enter Valid Price.";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            int oScriPrecision = MasterSharedMemory.objScripMasterDictAll[oScripId].Precision;

            // Scaling works as before; "12" with Precision 4 gives rt = 120000, unless InPaise is
            // 'P'.
            if (InPaise == 'P')
                rt = pDisclosedQty;
            else // logic change for additional decimal place. 100=>10^Precision 
            {
                rt = Convert.ToDouble(pDisclosedQty * Math.Pow(10, oScriPrecision));
                lTemp = Convert.ToInt64(rt);
            }

            string PCase = string.Empty;

            //Checks the Decimals
            int cntDecimal = rate.Count(s => s == '.');
            if (cntDecimal > 0)
            {
                ErrorMessage = "Please Enter Valid Price.";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }
            rate = rate.TrimStart().TrimEnd();

            //Checks minus
            int cntMinus = rate.Count(s => s == '-');
            if (cntMinus > 1)
            {
                ErrorMessage = "Invalid Price";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            if (rate.Contains(".") && rate.StartsWith(".") && rate.EndsWith("."))
            {
                ErrorMessage = "Invalid Price";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            if (rate.Contains("-") && rate.StartsWith("-") && rate.EndsWith("-"))
            {
                ErrorMessage = "Invalid Price";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            // Unlike the institution method, this sign block runs for every scrip with statergyID
            // == -1, including CDS scrips.
            if (MasterSharedMemory.objScripMasterDictAll[oScripId].statergyID == -1)   //condition for strategy scrip case, minus price allowed
            {
                // Checks minus 
                int cntAfterMinus = rate.Count(s => s == '-');
                if (cntAfterMinus > 1)
                {
                    ErrorMessage = CommonMessages.msgCatNegPriceNotAllowed;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }

                if (cntAfterMinus == 1)
                {
                    if (!rate.StartsWith("-"))
                    {
                        ErrorMessage = CommonMessages.msgCatNegPriceNotAllowed;
                        MessageCategory = CommonMessages.msgCatInformation;
                        return false;
                    }
                }
            }

            //Check Decimal
            int cntAfterDecimal;
            cntAfterDecimal = rate.Count(s => s == '.');

            if (cntAfterDecimal == 1)
            {
                PCase = rate.Substring(rate.IndexOf('.'), rate.Length - rate.IndexOf('.'));
                if (PCase.Length > 3 && oScriPrecision == 2)
                {
                    ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }
                else if (PCase.Length > 5 && oScriPrecision == 4)
                {
                    ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }
            }
            // Only strategy scrips may be zero or negative here, within ±MAXRATELIMIT. Every other
            // scrip, CDS included, must be above zero and at most MAXRATELIMIT, and zero fails
            // with msgCatPriceCanNotBeZero.
            if ((MasterSharedMemory.objScripMasterDictAll[oScripId].statergyID != -1))
            {
                if (oScriPrecision == 4)
                {
                    if (Convert.ToDouble(rt) > MAXRATELIMIT || Convert.ToDouble(rt) < -MAXRATELIMIT)
                    {
                        ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                        MessageCategory = CommonMessages.msgCatInformation;
                        return false;
                    }
                }
                else
                {
                    if (Convert.ToDouble(rt) > MAXRATELIMIT || Convert.ToDouble(rt) < -MAXRATELIMIT)
                    {
                        ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                        MessageCategory = CommonMessages.msgCatInformation;
                        return false;
                    }
                }
            }
            else
            {
                if (Convert.ToDouble(rt) <= 0)
                {
                    ErrorMessage = CommonMessages.msgCatPriceCanNotBeZero;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }
                if (oScriPrecision == 4)
                {
                    if (rt > MAXRATELIMIT)
                    {
                        ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                        MessageCategory = CommonMessages.msgCatInformation;
                        return false;
                    }
                }
                else
                {
                    if (rt > MAXRATELIMIT)
                    {
                        ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                        MessageCategory = CommonMessages.msgCatInformation;
                        return false;
                    }
                }

            }
            return true;
        }

        /// <summary>
        /// Checks price text without any scrip. The text must parse as a double and contain no '.';
        /// no scaling and no range limit are applied.
        /// </summary>
        public static bool ValidateValue(string rate, ref string ErrorMessage, ref string MessageCategory)
        {
            //Null Check
            if (string.IsNullOrEmpty(rate))
            {
                ErrorMessage = "X";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            double rt = 0;

            // Inputs such as " 250 " or "-5" pass, because no sign or range rule follows the
            // format checks.
            bool result = Double.TryParse(rate, out rt);

            if (!result)
            {
                ErrorMessage = "Please Enter Valid Price.";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            string PCase = string.Empty;

            //Checks the Decimals
            int cntDecimal = rate.Count(s => s == '.');
            if (cntDecimal > 0)
            {
                ErrorMessage = "Please Enter Valid Price.";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }
            rate = rate.TrimStart().TrimEnd();

            //Checks minus
            int cntMinus = rate.Count(s => s == '-');
            if (cntMinus > 1)
            {
                ErrorMessage = "Invalid Price";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            if (rate.Contains(".") && rate.StartsWith(".") && rate.EndsWith("."))
            {
                ErrorMessage = "Invalid Price";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            if (rate.Contains("-") && rate.StartsWith("-") && rate.EndsWith("-"))
            {
                ErrorMessage = "Invalid Price";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            //Check Decimal
            int cntAfterDecimal;
            cntAfterDecimal = rate.Count(s => s == '.');

            if (cntAfterDecimal == 1)
            {
                PCase = rate.Substring(rate.IndexOf('.'), rate.Length - rate.IndexOf('.'));
                if (PCase.Length > 3 && decimalPoint == 2)
                {
                    ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }
                else if (PCase.Length > 5 && decimalPoint == 4)
                {
                    ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }

            }

            return true;
        }

        /// <summary>
        /// Validates an auction bid price. It stores the scrip's decimal count in decimalPoint and
        /// scales the typed price by 10^decimalPoint. It then requires the result to be positive
        /// and within MAXRATELIMIT, and checks it against the auction's cut-off rate and tick in
        /// MainWindowVM.AuctionMaster.
        /// </summary>
        public static bool ValidateAuctionPrice1(string scode, string rate, ref string ErrorMessage, ref string MessageCategory, char InPaise = 'R')
        {
            // Runs before the empty-rate check, so scode must already convert with
            // Convert.ToInt32. The value stored here replaces decimalPoint for every later reader
            // of the shared field.
            decimalPoint = CommonFunctions.GetDecimal(Convert.ToInt32(scode), "CM", Validations.segmentName);

            //Null Check
            if (string.IsNullOrEmpty(rate))
            {
                ErrorMessage = "X";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            long oScripId = 0;
            long.TryParse(scode, out oScripId);
            double pDisclosedQty = 0;
            double rt = 0;

            bool result = Double.TryParse(rate, out pDisclosedQty);

            if (!result)
            {
                ErrorMessage = "Please Enter Valid Price.";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            // "250" with decimalPoint 2 gives rt = 25000; with InPaise 'P' the typed number is
            // used unchanged.
            if (InPaise == 'P')
                rt = pDisclosedQty;
            else // logic change for additional decimal place. 100=>10^Precision 
            {
                rt = Convert.ToDouble(pDisclosedQty * Math.Pow(10, decimalPoint));
            }

            string PCase = string.Empty;

            //Checks the Decimals
            int cntDecimal = rate.Count(s => s == '.');
            if (cntDecimal > 0)
            {
                ErrorMessage = "Please Enter Valid Price.";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }
            rate = rate.TrimStart().TrimEnd();

            //Checks minus
            int cntMinus = rate.Count(s => s == '-');
            if (cntMinus > 1)
            {
                ErrorMessage = "Invalid Price";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            if (rate.Contains(".") && rate.StartsWith(".") && rate.EndsWith("."))
            {
                ErrorMessage = "Invalid Price";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            if (rate.Contains("-") && rate.StartsWith("-") && rate.EndsWith("-"))
            {
                ErrorMessage = "Invalid Price";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            //Check Decimal
            int cntAfterDecimal;
            cntAfterDecimal = rate.Count(s => s == '.');

            if (cntAfterDecimal == 1)
            {
                PCase = rate.Substring(rate.IndexOf('.'), rate.Length - rate.IndexOf('.'));
                if (PCase.Length > 3 && decimalPoint == 2)
                {
                    ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }
                else if (PCase.Length > 5 && decimalPoint == 4)
                {
                    ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }

            }

            // Zero and negative scaled prices fail here, so every auction price that continues is
            // strictly positive.
            if (Convert.ToDouble(rt) <= 0)
            {
                ErrorMessage = CommonMessages.msgCatPriceCanNotBeZero;
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }
            if (decimalPoint == 4)
            {
                if (rt > MAXRATELIMIT)
                {
                    ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }
            }
            else
            {
                if (rt > MAXRATELIMIT)
                {
                    ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }
            }
            // A scode of "-1" skips the cut-off and tick checks; any other scode must be a key in
            // AuctionMaster.
            if (!string.IsNullOrEmpty(scode) && scode != "-1")
            {
                long pricesortValue = 0;
                double cuffOff = MainWindowVM.AuctionMaster[Convert.ToInt32(scode)].CutOffRate_l;
                // Adding 0.005 before Convert.ToInt32 rounds to the nearest integer, so floating
                // error from the scaling, such as 24999.9999, becomes 25000 before the tick test.
                pricesortValue = Convert.ToInt32(rt + 0.005);
                // The cut-off is compared with the unrounded rt, and the message shows the cut-off
                // divided by 100, so 30000 appears as 300. Neither this failure nor the tick
                // failure sets MessageCategory.
                if (rt > cuffOff)
                {
                    ErrorMessage = CommonMessages.msgCatPlsEnter + (cuffOff / 100).ToString();
                    return false;
                }
                // The rounded price must be a multiple of Tick_s: with a tick of 5, 25000 passes
                // and 25003 fails. Tick_s must be non-zero for the modulo.
                short Tick = MainWindowVM.AuctionMaster[Convert.ToInt32(scode)].Tick_s;
                if (pricesortValue % Tick != 0)
                {
                    ErrorMessage = CommonMessages.msgCatInvalidRate;
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Checks odd-lot price text by format alone. It never parses the number, so the only
        /// rejections are empty input, any '.', more than one '-', and text that starts and ends
        /// with '-'.
        /// </summary>
        public static bool ValidateOddLotPrice(string scode, string rate, ref string ErrorMessage, ref string MessageCategory, char InPaise = 'R')
        {
            //Null Check
            if (string.IsNullOrEmpty(rate))
            {
                ErrorMessage = "X";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }
            long oScripId = 0;

            string PCase = string.Empty;

            //Checks the Decimals
            int cntDecimal = rate.Count(s => s == '.');
            if (cntDecimal > 0)
            {
                ErrorMessage = "Please Enter Valid Price.";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }
            // Trimming comes before the sign checks so surrounding spaces do not hide a leading or
            // trailing '-'.
            rate = rate.TrimStart().TrimEnd();

            //Checks minus
            int cntMinus = rate.Count(s => s == '-');
            if (cntMinus > 1)
            {
                ErrorMessage = "Invalid Price";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            if (rate.Contains(".") && rate.StartsWith(".") && rate.EndsWith("."))
            {
                ErrorMessage = "Invalid Price";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            if (rate.Contains("-") && rate.StartsWith("-") && rate.EndsWith("-"))
            {
                ErrorMessage = "Invalid Price";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            //Check Decimal
            int cntAfterDecimal;
            cntAfterDecimal = rate.Count(s => s == '.');

            if (cntAfterDecimal == 1)
            {
                PCase = rate.Substring(rate.IndexOf('.'), rate.Length - rate.IndexOf('.'));
                if (PCase.Length > 3 && decimalPoint == 2)
                {
                    ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }
                else if (PCase.Length > 5 && decimalPoint == 4)
                {
                    ErrorMessage = CommonMessages.msgCatInvalidRateRange;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }

            }
            return true;
        }

        /// <summary>
        /// Validates an odd-lot quantity and requires the reveal quantity to equal it. The quantity
        /// must be non-empty, parse as a long, be positive, be at most 9 characters long and stay
        /// below MAXQTYLIMIT, and only then is it compared with revealQty. Any exception inside the
        /// try is logged and reported as the generic invalid-quantity message.
        /// </summary>
        public static bool ValidateOddLotRevealQuantity(string scode, string qty, string revealQty, ref string ErrorMessage, ref string MessageCategory)
        {
            long oScripId = 0;

            if (string.IsNullOrEmpty(qty))
            {
                ErrorMessage = "Please enter Quantity";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            long.TryParse(scode, out oScripId);

            long pDisclosedQty = 0;
            // long.TryParse accepts surrounding spaces and a sign but fails beyond long's range,
            // so a 20-digit quantity gets the valid-quantity message here.
            bool result = long.TryParse(qty, out pDisclosedQty);

            if (!result)
            {
                ErrorMessage = "Please Enter Valid Quantity.";
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }

            try
            {
                int c = qty.Length;

                // Zero and negative quantities fail here, before the length and limit checks.
                if (Convert.ToInt64(qty) <= 0)
                {
                    ErrorMessage = "Quantity should be greater than zero";
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }

                // The limit counts characters of the raw text, so a sign or spaces count too:
                // "+123456789" is 10 characters and fails although its value has 9 digits.
                if (qty.Length > 9)
                {
                    ErrorMessage = "Quantity can not be more than 9 digits";
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }

                if (!CommonFunctions.OnlyNumeric(qty) && qty.All(char.IsDigit))
                {
                    ErrorMessage = "Please Enter Valid Quantity.";
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }

                // The test uses >=, so a quantity equal to MAXQTYLIMIT is also rejected.
                if (Convert.ToInt64(qty) >= MAXQTYLIMIT)
                {
                    ErrorMessage = CommonMessages.msgSystemMaxQtyCheck;
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }

                // revealQty goes through Convert.ToInt64. Non-numeric text throws and is reported
                // by the catch as an invalid quantity, while a null revealQty converts to 0 and
                // fails as unequal.
                if (Convert.ToInt64(qty) != Convert.ToInt64(revealQty))
                {
                    ErrorMessage = "Reveal Quantity should be equal to Quantity";
                    MessageCategory = CommonMessages.msgCatInformation;
                    return false;
                }
            }
            catch (Exception ex)
            {
                // Every exception from the checks above ends here, so the caller sees
                // msgCatInvalidQuantity whatever the cause.
                ExceptionUtility.LogError(ex, -1, "");
                ErrorMessage = CommonMessages.msgCatInvalidQuantity;
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }
            return true;
        }

        /// <summary>
        /// Accepts only two retention entries, compared case-insensitively after trimming: "W" or
        /// the full text in RetoddlotValidate. For example, "w" and " (m)ove to retention market "
        /// pass, while "M" fails. Both failures use msgCatCheckMarket as the category.
        /// </summary>
        public static bool ValidateOddLotRetention(string ret, ref string ErrorMessage, ref string MessageCategory)//validate ODD Lot RETENTION
        {
            try
            {
                //Avoid space for oddlot validation
                ret = ret.TrimStart().TrimEnd();
                string RetoddlotValidate = "(M)OVE TO RETENTION MARKET";  //only move to retention is used
                // Only blank or whitespace-only text reaches this branch, because trimming has
                // already run; a null ret throws on TrimStart and goes to the catch.
                if (String.IsNullOrEmpty(ret))
                {
                    ErrorMessage = "Incorrect Value in Oddlot Retention, Please Check Market";
                    MessageCategory = CommonMessages.msgCatCheckMarket;
                    return false;
                }
                else if (ret.ToUpper() != "W" && ret.ToUpper() != RetoddlotValidate)   //checking for W or move to retention
                {
                    ErrorMessage = "Incorrect Value in Oddlot Retention, Please Check Market";
                    MessageCategory = CommonMessages.msgCatCheckMarket;
                    return false;
                }
            }
            catch (Exception ex)
            {
                // Reached, for example, with a null ret: the exception is logged, and false is
                // returned with msgCatExceptionCheckData rather than the check-market category.
                ExceptionUtility.LogError(ex, -1, "");
                ErrorMessage = CommonMessages.msgCatExceptionCheckData;
                MessageCategory = CommonMessages.msgCatInformation;
                return false;
            }
            return true;
        }

    }
}
