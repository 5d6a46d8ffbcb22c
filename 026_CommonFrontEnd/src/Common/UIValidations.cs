/*
 * Checks order-entry form fields held as strings. A field passes with an empty string and fails
 * with a non-empty string from b.wn. Each field check starts from an empty result and lets later
 * matching rules overwrite earlier ones. On an exception it logs through ExceptionUtility.LogError
 * and returns whatever result was set so far. ValidateAllUIFields runs the field checks in a fixed
 * order and stops at the first non-empty result, and the scrip checks read the master dictionaries
 * in MasterSharedMemory, so those must be filled before any scrip can pass.
 */
using CommonFrontEnd.SharedMemories;
using System;
using System.Collections.Generic;
using System.Linq;
using static CommonFrontEnd.Common.Enumerations.Order;
namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Holds only static checks with no shared state; an empty string from any method here means
    /// the field passed.
    /// </summary>
    public class UIValidations
    {
        /// <summary>
        /// Rate is checked only when orderType equals one of three strings from b.wn; for any other
        /// order type the result stays empty whatever the rate holds.
        /// </summary>
        public static string ValidateRateUI(string scripCode, string orderType, string rate)
        {
            string ValidationResult = string.Empty;
            try
            {
                //Validate Rate
                if (orderType == b.wn.싎싊() || orderType == b.wn.싰싍() || orderType == b.wn.싎슱())
                {
                    if (!string.IsNullOrEmpty(rate))
                    {
                        // This test needs the rate to end with the string; a match only in the
                        // middle or at the start does not fail it.
                        if (rate.Contains(b.wn.쌢쌕()) && rate.EndsWith(b.wn.쌢쌕()))
                        {
                            ValidationResult = b.wn.싊슳();
                        }
                        // Runs after the previous test rather than as an else branch, so when both
                        // match, this result replaces the one set above.
                        if (rate.Contains(b.wn.쌋슽()) && rate.StartsWith(b.wn.쌋슽()) && rate.EndsWith(b.wn.쌋슽()))
                        {
                            ValidationResult = b.wn.싊싱();
                        }
                    }
                    else
                    {
                        // For the three listed order types, a null or empty rate fails.
                        ValidationResult = b.wn.싊싱();
                    }
                }
            }
            catch (Exception ex)
            {
                // Failures inside the checks are logged here, and the result set before the throw
                // is returned, so the caller sees a pass if no rule had matched yet.
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
            return ValidationResult;
        }
        /// <summary>
        /// The trigger rate is checked in two separate blocks with identical rules. One runs when
        /// isOcoChecked is true, the other when orderType equals b.wn.싎슱(). Either condition alone
        /// is enough to require a valid trigger rate.
        /// </summary>
        public static string ValidateTriggerRateUI(string scripCode, string orderType, string triggerRate, bool isOcoChecked)
        {
            string ValidationResult = string.Empty;
            try
            {
                if (isOcoChecked)
                {
                    //Validate Trigger Rate
                    if (!string.IsNullOrEmpty(triggerRate))
                    {
                        // All three tests must hold; when the string is a single character, a
                        // trigger rate made of just that character meets all of them.
                        if (triggerRate.Contains(b.wn.쌢쌕()) && triggerRate.StartsWith(b.wn.쌢쌕()) && triggerRate.EndsWith(b.wn.쌢쌕()))
                        {
                            ValidationResult = b.wn.싊싨();
                        }
                        if (triggerRate.Contains(b.wn.쌋슽()) && triggerRate.StartsWith(b.wn.쌋슽()) && triggerRate.EndsWith(b.wn.쌋슽()))
                        {
                            ValidationResult = b.wn.싽슲();
                        }
                    }
                    else
                    {
                        ValidationResult = b.wn.싽슲();
                    }
                }

                // Runs whether or not the OCO block ran, so when both apply this block's result
                // overwrites the earlier one; since the rules match, the outcome is the same.
                if (orderType == b.wn.싎슱())
                {
                    if (!string.IsNullOrEmpty(triggerRate))
                    {
                        if (triggerRate.Contains(b.wn.쌢쌕()) && triggerRate.StartsWith(b.wn.쌢쌕()) && triggerRate.EndsWith(b.wn.쌢쌕()))
                        {
                            ValidationResult = b.wn.싊싨();
                        }
                        if (triggerRate.Contains(b.wn.쌋슽()) && triggerRate.StartsWith(b.wn.쌋슽()) && triggerRate.EndsWith(b.wn.쌋슽()))
                        {
                            ValidationResult = b.wn.싽슲();
                        }
                    }
                    else
                    {
                        ValidationResult = b.wn.싽슲();
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
            return ValidationResult;
        }
        /// <summary>
        /// Unlike the rate checks, this uses an else-if chain, so the first matching rule decides.
        /// Every rule and the empty case give the same result string.
        /// </summary>
        public static string ValidateQtyUI(string scripCode, string qty)
        {
            string ValidationResult = string.Empty;
            try
            {
                if (!string.IsNullOrEmpty(qty))
                {
                    if (qty.Contains(b.wn.쌋슽()) && qty.StartsWith(b.wn.쌋슽()) && qty.EndsWith(b.wn.쌋슽()))
                    {
                        ValidationResult = b.wn.싽쌙();
                    }
                    else if (qty.Contains(b.wn.쌢쌕()))
                    {
                        // Any occurrence of this string anywhere in the quantity fails it, not
                        // only at the ends.
                        ValidationResult = b.wn.싽쌙();
                    }
                    else if (qty == b.wn.쌋쌀())
                    {
                        // Compares the whole quantity ordinally with this string, so a version
                        // with extra spaces around it does not match.
                        ValidationResult = b.wn.싽쌙();
                    }
                }
                else
                {
                    // A null or empty quantity fails, so the quantity field is always required.
                    ValidationResult = b.wn.싽쌙();
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
            return ValidationResult;
        }
        /// <summary>
        /// Applies the same three rules and empty-input case as ValidateQtyUI to the reveal
        /// quantity, with its own result string. So a blank reveal quantity also fails.
        /// </summary>
        public static string ValidateRevealQtyUI(string scripCode, string revealQty)
        {
            string ValidationResult = string.Empty;
            try
            {
                if (!string.IsNullOrEmpty(revealQty))
                {
                    if (revealQty.Contains(b.wn.쌋슽()) && revealQty.StartsWith(b.wn.쌋슽()) && revealQty.EndsWith(b.wn.쌋슽()))
                    {
                        ValidationResult = b.wn.싽싚();
                    }
                    else if (revealQty.Contains(b.wn.쌢쌕()))
                    {
                        ValidationResult = b.wn.싽싚();
                    }
                    else if (revealQty == b.wn.쌋쌀())
                    {
                        ValidationResult = b.wn.싽싚();
                    }
                }
                else
                {
                    ValidationResult = b.wn.싽싚();
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
            return ValidationResult;
        }
        /// <summary>
        /// A null or empty selection fails. Otherwise the selection must appear in Clienttypelst,
        /// and a null or empty list skips that test so any non-empty selection passes.
        /// </summary>
        public static string ValidateClientTypeUI(string scripCode, string clienttypeselected, List<string> Clienttypelst)
        {
            string ValidationResult = string.Empty;
            try
            {
                if (string.IsNullOrEmpty(clienttypeselected))
                {
                    ValidationResult = b.wn.싊싒();
                }
                // List<string>.Contains compares ordinally and case-sensitively, so "abc" does not
                // match "ABC"; a null selection against a non-empty list also lands here and gets
                // the same result.
                if (Clienttypelst != null && Clienttypelst.Count > 0 && !Clienttypelst.Contains(clienttypeselected))
                {
                    ValidationResult = b.wn.싊싒();
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
            return ValidationResult;
        }
        /// <summary>
        /// Each of the five recognised segments applies the same steps: every character must be a
        /// digit, the text must parse as a long, and that long must be a key in the segment's
        /// master dictionary. Equity and Debt both look up objMastertxtDictBaseZALVITRO. A segment
        /// matching none of the names leaves the result empty, so the code passes.
        /// </summary>
        public static string ValidateScripCodeUI(string scripCode, string segment)
        {
            string ValidationResult = string.Empty;
            try
            {
                // Segment is compared with the enum member name as text, so the caller must pass
                // the exact name such as "Equity"; other casing falls through to an empty result.
                if (segment == ScripSegment.Equity.ToString())
                {
                    if (!string.IsNullOrEmpty(scripCode))
                    {
                        // For "12A", '1' and '2' pass and 'A' fails, so the method returns at once
                        // without touching the dictionary.
                        foreach (char c in scripCode.ToCharArray())
                        {
                            if (!char.IsNumber(c))
                            {
                                ValidationResult = b.wn.싽쌠();
                                return ValidationResult;
                            }
                        }
                        // Every char passed char.IsNumber, but that also accepts non-ASCII digits
                        // and gives no length limit, so a long or unusual digit string can still
                        // fail to parse; that is reported as an invalid code.
                        long convertedScripCode;
                        // The or short-circuits, so ContainsKey runs only on a parsed value;
                        // "500325" becomes 500325 and passes only if that key is present.
                        if (!long.TryParse(scripCode, out convertedScripCode) || !MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(convertedScripCode))
                        {
                            ValidationResult = b.wn.싽쌠();
                        }
                    }
                    else
                    {
                        // A null or empty code fails for this segment.
                        ValidationResult = b.wn.싽쌠();
                    }
                }
                else if (segment == ScripSegment.Debt.ToString())
                {
                    if (!string.IsNullOrEmpty(scripCode))
                    {
                        foreach (char c in scripCode.ToCharArray())
                        {
                            if (!char.IsNumber(c))
                            {
                                ValidationResult = b.wn.싽쌠();
                                return ValidationResult;
                            }
                        }
                        long convertedScripCode;
                        if (!long.TryParse(scripCode, out convertedScripCode) || !MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(convertedScripCode))
                        {
                            ValidationResult = b.wn.싽쌠();
                        }
                    }
                    else
                    {
                        ValidationResult = b.wn.싽쌠();
                    }
                }
                else if (segment == ScripSegment.Derivative.ToString())
                {
                    if (!string.IsNullOrEmpty(scripCode))
                    {
                        foreach (char c in scripCode.ToCharArray())
                        {
                            if (!char.IsNumber(c))
                            {
                                ValidationResult = b.wn.싽쌠();
                                return ValidationResult;
                            }
                        }
                        long convertedScripCode;
                        // Derivative codes are looked up in their own dictionary rather than the
                        // one shared by Equity and Debt.
                        if (!long.TryParse(scripCode, out convertedScripCode) || !MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.ContainsKey(convertedScripCode))
                        {
                            ValidationResult = b.wn.싽쌠();
                        }
                    }
                    else
                    {
                        ValidationResult = b.wn.싽쌠();
                    }
                }
                else if (segment == ScripSegment.Currency.ToString())
                {
                    if (!string.IsNullOrEmpty(scripCode))
                    {
                        foreach (char c in scripCode.ToCharArray())
                        {
                            if (!char.IsNumber(c))
                            {
                                ValidationResult = b.wn.싽쌠();
                                return ValidationResult;
                            }
                        }
                        long convertedScripCode;
                        // Same steps as above, with currency codes checked against the currency
                        // master dictionary.
                        if (!long.TryParse(scripCode, out convertedScripCode) || !MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.ContainsKey(convertedScripCode))
                        {
                            ValidationResult = b.wn.싽쌠();
                        }
                    }
                    else
                    {
                        ValidationResult = b.wn.싽쌠();
                    }
                }
                else if (segment == ScripSegment.Commodity.ToString())
                {
                    if (!string.IsNullOrEmpty(scripCode))
                    {
                        foreach (char c in scripCode.ToCharArray())
                        {
                            if (!char.IsNumber(c))
                            {
                                ValidationResult = b.wn.싽쌠();
                                return ValidationResult;
                            }
                        }
                        long convertedScripCode;
                        // Same steps as above, with commodity codes checked against the commodity
                        // master dictionary.
                        if (!long.TryParse(scripCode, out convertedScripCode) || !MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.ContainsKey(convertedScripCode))
                        {
                            ValidationResult = b.wn.싽쌠();
                        }
                    }
                    else
                    {
                        ValidationResult = b.wn.싽쌠();
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
            return ValidationResult;
        }
        /// <summary>
        /// The ID is matched by a linear scan over every record in the segment's dictionary, so
        /// cost grows with its size. A null or empty ID fails for a recognised segment, and an
        /// unrecognised segment leaves the result empty.
        /// </summary>
        public static string ValidateScripIDUI(string scripID, string segment)
        {
            string ValidationResult = string.Empty;
            try
            {
                if (segment == ScripSegment.Equity.ToString())
                {
                    if (!string.IsNullOrEmpty(scripID))
                    {
                        // String equality here is ordinal and case-sensitive, so the ID must match
                        // ScripId exactly as stored.
                        if (!MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Any(a => a.ScripId == scripID))
                        {
                            ValidationResult = b.wn.싊싆();
                        }
                    }
                    else
                    {
                        ValidationResult = b.wn.싊싆();
                    }
                }
                else if (segment == ScripSegment.Debt.ToString())
                {
                    if (!string.IsNullOrEmpty(scripID))
                    {
                        if (!MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values.Any(a => a.ScripId == scripID))
                        {
                            ValidationResult = b.wn.싊싆();
                        }
                    }
                    else
                    {
                        ValidationResult = b.wn.싊싆();
                    }
                }
                else if (segment == ScripSegment.Derivative.ToString())
                {
                    if (!string.IsNullOrEmpty(scripID))
                    {
                        if (!MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.Values.Any(a => a.ScripId == scripID))
                        {
                            ValidationResult = b.wn.싊싆();
                        }
                    }
                    else
                    {
                        ValidationResult = b.wn.싊싆();
                    }
                }
                else if (segment == ScripSegment.Currency.ToString())
                {
                    if (!string.IsNullOrEmpty(scripID))
                    {
                        if (!MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.Values.Any(a => a.ScripId == scripID))
                        {
                            ValidationResult = b.wn.싊싆();
                        }
                    }
                    else
                    {
                        ValidationResult = b.wn.싊싆();
                    }
                }
                else if (segment == ScripSegment.Commodity.ToString())
                {
                    if (!string.IsNullOrEmpty(scripID))
                    {
                        // Commodity IDs are matched against InstrumentLongName rather than
                        // ScripId, so the form must carry that text for commodities.
                        if (!MasterSharedMemory.objMasterCommodityDictBaseZALVITRO.Values.Any(a => a.InstrumentLongName == scripID))
                        {
                            ValidationResult = b.wn.싊싆();
                        }
                    }
                    else
                    {
                        ValidationResult = b.wn.싊싆();
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
            return ValidationResult;
        }
        /// <summary>
        /// Null, empty or white-space-only IDs fail; otherwise the ID fails only if it contains the
        /// string from b.wn.쌋식().
        /// </summary>
        public static string ValidateShortClientID(string ShortClientID)
        {
            string ValidationResult = string.Empty;
            try
            {
                // TrimStart and TrimEnd with an empty array trim white space, so "  " becomes
                // empty and fails. A null ID makes ?. yield null, which also takes the failing
                // branch.
                if (!string.IsNullOrEmpty(ShortClientID?.TrimStart(new char[] { }).TrimEnd(new char[] { })))
                {
                    // Trimmed again into a local, so the containment test ignores leading and
                    // trailing white space.
                    string shortclientid = ShortClientID?.TrimStart(new char[] { }).TrimEnd(new char[] { });
                    if (shortclientid.Contains(b.wn.쌋식()))
                    {
                        ValidationResult = b.wn.싽싖();
                    }
                }
                else
                {
                    ValidationResult = b.wn.싽싖();
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
            return ValidationResult;
        }
        /// <summary>
        /// Runs the checks in this order: quantity, reveal quantity, rate, trigger rate, client
        /// type, short client ID, scrip code and scrip ID. It returns the first non-empty result,
        /// so a form with several bad fields reports only the earliest. The scrip checks, which
        /// read the shared dictionaries, run last and are skipped once any earlier check fails.
        /// </summary>
        public static string ValidateAllUIFields(string scripCode, string scripID, string orderType, string rate, string triggerRate, string MarketProtectionPercent, string qty, string revealQty, string clienttypeselected, List<string> Clienttypelst, string segment, string ShortClientID, bool isOcoChecked)
        {
            string ValidationResult = string.Empty;
            try
            {
                ValidationResult = ValidateQtyUI(scripCode, qty);
                // Each check catches and logs its own exceptions, so a throw inside one reaches
                // here only as that check's result so far.
                if (ValidationResult != string.Empty)
                {
                    return ValidationResult;
                }
                ValidationResult = ValidateRevealQtyUI(scripCode, revealQty);
                if (ValidationResult != string.Empty)
                {
                    return ValidationResult;
                }
                ValidationResult = ValidateRateUI(scripCode, orderType, rate);
                if (ValidationResult != string.Empty)
                {
                    return ValidationResult;
                }
                ValidationResult = ValidateTriggerRateUI(scripCode, orderType, triggerRate, isOcoChecked);
                if (ValidationResult != string.Empty)
                {
                    return ValidationResult;
                }
                ValidationResult = ValidateClientTypeUI(scripCode, clienttypeselected, Clienttypelst);
                if (ValidationResult != string.Empty)
                {
                    return ValidationResult;
                }
                ValidationResult = ValidateShortClientID(ShortClientID);
                if (ValidationResult != string.Empty)
                {
                    return ValidationResult;
                }
                // Scrip code and scrip ID are checked against the same segment, so both must be
                // found for the form to pass.
                ValidationResult = ValidateScripCodeUI(scripCode, segment);
                if (ValidationResult != string.Empty)
                {
                    return ValidationResult;
                }
                ValidationResult = ValidateScripIDUI(scripID, segment);
                if (ValidationResult != string.Empty)
                {
                    return ValidationResult;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, b.wn.슱());
            }
            // Holds an empty string here when every check passed, which callers read as a valid
            // form.
            return ValidationResult;
        }
    }
}
