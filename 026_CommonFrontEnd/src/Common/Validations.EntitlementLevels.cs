/*
 * Checks auction orders against trader entitlements and validates the fields of a
 * user-registration form. TraderEntitlementValidations is the entry point for orders. When its
 * global switch is on, it checks client-master expiry, then the trader's auction right, then the
 * scrip against block, group and level settings, and finally the client against order rights and
 * client status. These checks read shared static state from UtilityTradeEntitlementParameters,
 * MasterSharedMemory and the client-profiling collection. They report a failure either through the
 * ref message or through a MessageBox, depending on the calling screen. The form validators clear
 * their ref error message, and the name and list validators call ValidateLevel before their own
 * rules; an exception becomes a logged, field-specific error instead of being thrown.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel.Profiling;
using System.Windows;
using CommonFrontEnd.Global;
using CommonFrontEnd.Common;

namespace CommonFrontEnd.Common
{
    public abstract partial class Validations
    {
        /// <summary>
        /// Returns true at once when the scrip code is 0 or when its string form is in the trader's
        /// allowed list, so an allowed scrip bypasses every later check, including the block list.
        /// Otherwise the checks run in this order: explicit block list, presence in the scrip
        /// master, blocked group, then the level fields of the ZALVITRO master entry, each compared
        /// with an admin flag. The first failing check returns. Every level rejection sets the same
        /// SCRIPBLOCKED message, so a caller cannot tell which level caused it.
        /// </summary>
        public static bool TraderEntitlement_ScripGroupValidations(AuctionOrderModel omodel, ref string Validate_Message, string CallingScreen)
        {
            string inResults = string.Empty;
            // The entitlement lists hold strings, so membership is tested with the code's decimal
            // text; a code of 500 must appear as "500" to match.
            if (omodel.ScripCode_l != 0 && !UtilityTradeEntitlementParameters.membertraderAllowedScripList.Contains(omodel.ScripCode_l.ToString()))
            {
                // The block list is consulted before any master data, so a blocked scrip is
                // refused even when it is missing from the scrip master.
                if (UtilityTradeEntitlementParameters.membertraderBlockScripList.Contains(omodel.ScripCode_l.ToString()))
                {
                    Validate_Message = ConstantMessages.SCRIPBLOCKED;
                    return false;
                }
                if (string.IsNullOrEmpty(inResults))
                {
                    // A scrip missing from objScripMasterDictAll is rejected as a data problem
                    // before any group or level test. A scrip present there but absent from
                    // objMastertxtDictBaseZALVITRO keeps an empty group name, and passes all level
                    // checks because the block at 48 is skipped.
                    if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(omodel.ScripCode_l))
                    {
                        if (MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(omodel.ScripCode_l))
                            inResults = MasterSharedMemory.objScripMasterDictAll[omodel.ScripCode_l].GroupName;
                    }
                    else
                    {
                        Validate_Message = ConstantMessages.DATAPROBLEMMOREDETAILS;
                        return false;
                    }
                }

                // The group name comes from the scrip master entry and may be null, so the guard
                // keeps Contains from receiving a null name.
                if (inResults != null && UtilityTradeEntitlementParameters.membertraderGroupBlocked.Contains(inResults))
                {
                    Validate_Message = ConstantMessages.SCRIPGROUPBLOCKED;
                    return false;
                }
                // All the following level checks read the same ZALVITRO entry; each switch covers
                // only its listed values, and an unlisted value imposes no restriction.
                if (MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(omodel.ScripCode_l))
                {
                    // Filler2_GSM values 0 to 6 each map to their own admin flag. For example, a
                    // value of 3 is refused only when admin_GSMLevel3 is set; a value of 7 passes
                    // this switch untouched.
                    switch (MasterSharedMemory.objMastertxtDictBaseZALVITRO[omodel.ScripCode_l].Filler2_GSM)
                    {
                        case 0:
                            if (UtilityTradeEntitlementParameters.admin_GSMLevel0)
                            {
                                Validate_Message = ConstantMessages.SCRIPBLOCKED;
                                return false;
                            }
                            break;
                        case 1:
                            if (UtilityTradeEntitlementParameters.admin_GSMLevel1)
                            {
                                Validate_Message = ConstantMessages.SCRIPBLOCKED;
                                return false;
                            }
                            break;
                        case 2:
                            if (UtilityTradeEntitlementParameters.admin_GSMLevel2)
                            {
                                Validate_Message = ConstantMessages.SCRIPBLOCKED;
                                return false;
                            }
                            break;
                        case 3:
                            if (UtilityTradeEntitlementParameters.admin_GSMLevel3)
                            {
                                Validate_Message = ConstantMessages.SCRIPBLOCKED;
                                return false;
                            }
                            break;
                        case 4:
                            if (UtilityTradeEntitlementParameters.admin_GSMLevel4)
                            {
                                Validate_Message = ConstantMessages.SCRIPBLOCKED;
                                return false;
                            }
                            break;
                        case 5:
                            if (UtilityTradeEntitlementParameters.admin_GSMLevel5)
                            {
                                Validate_Message = ConstantMessages.SCRIPBLOCKED;
                                return false;
                            }
                            break;
                        case 6:
                            if (UtilityTradeEntitlementParameters.admin_GSMLevel6)
                            {
                                Validate_Message = ConstantMessages.SCRIPBLOCKED;
                                return false;
                            }
                            break;
                    }

                    // Long-term ASM values 1 to 4 are gated; 0 or any other value falls through.
                    switch (MasterSharedMemory.objMastertxtDictBaseZALVITRO[omodel.ScripCode_l].ASM)
                    {
                        case 1:
                            if (UtilityTradeEntitlementParameters.admin_ASM_LTLevel1)
                            {
                                Validate_Message = ConstantMessages.SCRIPBLOCKED;
                                return false;
                            }
                            break;
                        case 2:
                            if (UtilityTradeEntitlementParameters.admin_ASM_LTLevel2)
                            {
                                Validate_Message = ConstantMessages.SCRIPBLOCKED;
                                return false;
                            }
                            break;
                        case 3:
                            if (UtilityTradeEntitlementParameters.admin_ASM_LTLevel3)
                            {
                                Validate_Message = ConstantMessages.SCRIPBLOCKED;
                                return false;
                            }
                            break;
                        case 4:
                            if (UtilityTradeEntitlementParameters.admin_ASM_LTLevel4)
                            {
                                Validate_Message = ConstantMessages.SCRIPBLOCKED;
                                return false;
                            }
                            break;
                    }

                    // Only an SMS value of exactly 1 is gated; every other value passes.
                    if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[omodel.ScripCode_l].SMS == 1)
                    {
                        if (UtilityTradeEntitlementParameters.admin_SMSLevel1)
                        {
                            Validate_Message = ConstantMessages.SCRIPBLOCKED;
                            return false;
                        }
                    }

                    // IRP values 0 to 2 map to separate flags, so IRP 0 can be blocked while IRP 1
                    // is not.
                    switch (MasterSharedMemory.objMastertxtDictBaseZALVITRO[omodel.ScripCode_l].IRP)
                    {
                        case 0:
                            if (UtilityTradeEntitlementParameters.admin_IRPLevel0)
                            {
                                Validate_Message = ConstantMessages.SCRIPBLOCKED;
                                return false;
                            }
                            break;
                        case 1:
                            if (UtilityTradeEntitlementParameters.admin_IRPLevel1)
                            {
                                Validate_Message = ConstantMessages.SCRIPBLOCKED;
                                return false;
                            }
                            break;
                        case 2:
                            if (UtilityTradeEntitlementParameters.admin_IRPLevel2)
                            {
                                Validate_Message = ConstantMessages.SCRIPBLOCKED;
                                return false;
                            }
                            break;
                    }

                    // Short-term ASM has two gated values, 1 and 2; anything else passes.
                    if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[omodel.ScripCode_l].ASMST == 1)
                    {
                        if (UtilityTradeEntitlementParameters.admin_ASM_STLevel1)
                        {
                            Validate_Message = ConstantMessages.SCRIPBLOCKED;
                            return false;
                        }
                    }
                    else if (MasterSharedMemory.objMastertxtDictBaseZALVITRO[omodel.ScripCode_l].ASMST == 2)
                    {
                        if (UtilityTradeEntitlementParameters.admin_ASM_STLevel2)
                        {
                            Validate_Message = ConstantMessages.SCRIPBLOCKED;
                            return false;
                        }
                    }
                }
            }
            // Reached when no check refused the scrip, including the early exit for a zero or
            // allowed scrip code.
            return true;
        }
        /// <summary>
        /// Only the trader's auction right is consulted; the order and the calling screen do not
        /// affect the result.
        /// </summary>
        public static bool TraderEntitlement_TraderValidation(AuctionOrderModel omodel, ref string Validate_Message, string CallingScreen)
        {
            if (!UtilityTradeEntitlementParameters.AuctionAllow)
            {
                Validate_Message = ConstantMessages.NOTALLOWEDTOTRADEINAUCTION;
                return false;
            }

            return true;
        }

        /// <summary>
        /// When IsMoveToCMFCheckedGlobal is false, nothing is checked and every order is accepted.
        /// When it is true, the steps run in a fixed order and stop at the first failure, so a
        /// trader without auction rights never reaches the scrip or client checks.
        /// </summary>
        public static bool TraderEntitlementValidations(AuctionOrderModel omodel, ref string Validate_Message, string CallingScreen)
        {
            if (Globals.IsMoveToCMFCheckedGlobal)
            {
                if (UtilityTradeEntitlementParameters.IsClientMasterExpired)
                {
                    // The expiry failure always shows a MessageBox and leaves Validate_Message
                    // unchanged, even for batch screens that otherwise collect their messages
                    // silently.
                    MessageBox.Show(ConstantMessages.CLIENTMASTERISNOTUPDATED, ConstantMessages.WARNING, MessageBoxButton.OK, MessageBoxImage.Error);
                    return false;
                }

                if (!TraderEntitlement_TraderValidation(omodel, ref Validate_Message, CallingScreen))
                    return false;

                if (!TraderEntitlement_ScripGroupValidations(omodel, ref Validate_Message, CallingScreen))
                    return false;

                // When the client id equals CLIENTSHOWN, the client checks are skipped and the
                // order passes on the trader and scrip checks alone.
                if (omodel.ClientId_ca != ConstantMessages.CLIENTSHOWN)
                {
                    if (!TraderEntitlement_ClientValidations(omodel, ref Validate_Message, CallingScreen))
                        return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Looks up the order's client by complete or short id, and the first match ends the
        /// search. A match that is not an admin client is accepted at once. Order rights and client
        /// status therefore apply only to admin clients and to ids that are not found. A found
        /// admin client carries its ClientStatus into the status checks, while an unknown id leaves
        /// ClientStatus empty.
        /// </summary>
        public static bool TraderEntitlement_ClientValidations(AuctionOrderModel omodel, ref string Validate_Message, string CallingScreen)
        {
            bool isUniversalClient = false;
            string ClientStatus = string.Empty, message = string.Empty, strcaption = string.Empty;

            // The collection is read through the singleton on every access, so the loop indexes
            // the live collection by the count taken here.
            int ClientCount = ClientProfilingVM.GetInstance.ObjClientCollection.Count;

            for (int i = 0; i < ClientCount; i++)
            {
                if (omodel.ClientId_ca == ClientProfilingVM.GetInstance.ObjClientCollection[i].CompleteClientId || omodel.ClientId_ca == ClientProfilingVM.GetInstance.ObjClientCollection[i].ShortClientId)
                {
                    if (!ClientProfilingVM.GetInstance.ObjClientCollection[i].isAdminClient)
                        return true;

                    isUniversalClient = true;
                    ClientStatus = ClientProfilingVM.GetInstance.ObjClientCollection[i].ClientStatus;
                    break;
                }
            }

            // OrderRights decides what happens to an id that was not found as an admin client.
            // NONE accepts it, CONFIRM refuses it, and RELAXED refuses it on batch and
            // intermediate screens but asks the user elsewhere. A found admin client passes these
            // branches and is judged only by status. So does any OrderRights value other than
            // these three.
            if (UtilityTradeEntitlementParameters.OrderRights.Equals(ConstantMessages.NONE))
            {
                if (!isUniversalClient)
                    return true;
            }
            else if (UtilityTradeEntitlementParameters.OrderRights.Equals(ConstantMessages.CONFIRM))
            {
                if (!isUniversalClient)
                {
                    message = ConstantMessages.CLIENT + omodel.ClientId_ca + ConstantMessages.NOTINYOURBRANCHARE;
                    strcaption = ConstantMessages.WARNING;

                    // Only the batch-order and touchline-intermediate screens receive the text in
                    // Validate_Message. Every other screen, including fast-order and
                    // pending-intermediate, shows a MessageBox. The order is refused either way.
                    if (CallingScreen == ConstantMessages.AuctionBatchOrder || CallingScreen == ConstantMessages.AuctionTouchlineIntermediate)
                    {
                        Validate_Message = message;
                    }
                    else
                    {
                        MessageBox.Show(message, strcaption, MessageBoxButton.OK, MessageBoxImage.Error);
                    }
                    return false;
                }
            }
            else if (UtilityTradeEntitlementParameters.OrderRights.Equals(ConstantMessages.RELAXED))
            {
                if (!isUniversalClient)
                {
                    message = ConstantMessages.CLIENT + omodel.ClientId_ca + ConstantMessages.NOTINYOURBRANCHWARE;
                    strcaption = ConstantMessages.CONFIRMATION;

                    // For RELAXED, the batch, fast-order and both intermediate screens cannot
                    // prompt, so they get a fixed "modify order" message instead of the branch
                    // warning and are refused.
                    if (CallingScreen == ConstantMessages.AuctionBatchOrder)
                    {
                        message = ConstantMessages.ORDERCANNOTPLACEWITHCLIENT + omodel.ClientId_ca + ConstantMessages.PLEASEMODIFYORDER;
                        Validate_Message = message;
                        return false;
                    }

                    if (CallingScreen == ConstantMessages.AuctionBatchOrderFastorder)
                    {
                        message = ConstantMessages.ORDERCANNOTPLACEWITHCLIENT + omodel.ClientId_ca + ConstantMessages.PLEASEMODIFYORDER;
                        Validate_Message = message;
                        return false;
                    }

                    if (CallingScreen == ConstantMessages.AuctionPendingIntermediate || CallingScreen == ConstantMessages.AuctionTouchlineIntermediate)
                    {
                        Validate_Message = ConstantMessages.ORDERCANNOTPLACEWITHCLIENT + omodel.ClientId_ca + ConstantMessages.PLEASEMODIFYORDER;
                        return false;
                    }

                    // Only interactive screens reach this prompt. Answering Yes lets the unknown
                    // client continue to the status checks.
                    if (MessageBox.Show(message, strcaption, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        return false;
                }
            }



            // ALLOWED accepts without further prompts. A status that matches none of these
            // branches, like INDIVIDUAL whose branch is empty, reaches the final return true.
            if (ClientStatus.Equals(ConstantMessages.ALLOWED))
            {
                return true;
            }
            else if (ClientStatus.Equals(ConstantMessages.NOTALLOWED))
            {
                message = ConstantMessages.CLIENTPREFIX + omodel.ClientId_ca + ConstantMessages.NOTALLOWEDTOTRADE;
                strcaption = ConstantMessages.WARNING;

                // Batch, fast-order and touchline-intermediate screens get the refusal through
                // Validate_Message. The pending-intermediate screen and all other screens show a
                // MessageBox. The order is refused on every screen.
                if (CallingScreen == ConstantMessages.AuctionBatchOrder || CallingScreen == ConstantMessages.AuctionBatchOrderFastorder  || CallingScreen == ConstantMessages.AuctionTouchlineIntermediate)
                {
                    Validate_Message = message;
                    return false;
                }
                else
                {
                    MessageBox.Show(message, strcaption, MessageBoxButton.OK, MessageBoxImage.Error);
                    return false;
                }
            }
            else if (ClientStatus.Equals(ConstantMessages.CONFIRMSTATUS))
            {
                message = ConstantMessages.CLIENTPREFIX + omodel.ClientId_ca + ConstantMessages.LISTONLOGOUTCCL_01;
                strcaption = ConstantMessages.CONFIRMATION;

                // Unlike the NOTALLOWED case, the pending-intermediate screen is in this list.
                // Non-interactive screens get a separate retry-style message instead of the
                // confirmation text.
                if (CallingScreen == ConstantMessages.AuctionBatchOrder || CallingScreen == ConstantMessages.AuctionPendingIntermediate || CallingScreen == ConstantMessages.AuctionBatchOrderFastorder  || CallingScreen == ConstantMessages.AuctionTouchlineIntermediate)
                {
                    message = ConstantMessages.ORDERNOTPLACEDWITHCLIENT + omodel.ClientId_ca + ConstantMessages.MODIFYORDERANDRETRY;
                    Validate_Message = message;
                    return false;
                }
                else
                {
                    // Answering Yes falls through to the final return true, so the order proceeds.
                    if (MessageBox.Show(message, strcaption, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        return false;
                }
            }
            else if (ClientStatus.Equals(ConstantMessages.CONDITIONAL))
            {
                // A conditional client is refused unless the trader's Branch equals MUMBAI; in
                // that branch the status imposes nothing further.
                if (!UtilityTradeEntitlementParameters.Branch.Equals(ConstantMessages.MUMBAI))
                {
                    message = ConstantMessages.CLIENTLABEL + omodel.ClientId_ca + ConstantMessages.NOTALLOWEDTOTRADELIVE;
                    strcaption = ConstantMessages.WARNING;

                    // Same screen routing as the NOTALLOWED case: pending-intermediate is not in
                    // this list and gets a MessageBox.
                    if (CallingScreen == ConstantMessages.AuctionBatchOrder || CallingScreen == ConstantMessages.AuctionBatchOrderFastorder  || CallingScreen == ConstantMessages.AuctionTouchlineIntermediate)
                    {
                        Validate_Message = message;
                    }
                    else
                    {
                        MessageBox.Show(message, strcaption, MessageBoxButton.OK, MessageBoxImage.Error);
                    }
                    return false;
                }
            }
            else if (ClientStatus.Equals(ConstantMessages.INDIVIDUAL))
            {
            }
            // Reached by accepted statuses, by a confirmed prompt, and by a conditional client in
            // the MUMBAI branch.
            return true;
        }


        //register user form validations
        #region RegisterUserFormValidations
        public static bool ValidateLevel(string level, ref string ErrorMessage)
        {
            // Accepts only a value that, upper-cased, equals MEMBER_LEVEL or TRADER_LEVEL. The
            // null, empty and whitespace tests come first so that ToUpper is never called on null,
            // and each failure returns the same VALIDATELEVEL message.
            ErrorMessage = string.Empty;
            try
            {
                if (string.IsNullOrEmpty(level))
                {
                    ErrorMessage = ConstantMessages.VALIDATELEVEL;
                    return false;
                }
                if (string.IsNullOrEmpty(level.Trim()))
                {
                    ErrorMessage = ConstantMessages.VALIDATELEVEL;
                    return false;
                }
                if (level.ToUpper() != ApplicationConstants.MEMBER_LEVEL && level.ToUpper() != ApplicationConstants.TRADER_LEVEL)
                {
                    ErrorMessage = ConstantMessages.VALIDATELEVEL;
                    return false;
                }

            }
            catch (Exception ex)
            {
                // Any exception is logged with -1 and reported as ERROR_LEVEL, so callers only
                // ever see a false result, never an exception.
                ExceptionUtility.LogError(ex, -1, ExceptionUtility.MethodName);
                ErrorMessage = ConstantMessages.ERROR_LEVEL;
                return false;
            }
            return true;
        }

        /// <summary>
        /// Member names must be numeric, at most four characters after trimming, and equal as an
        /// integer to the logged-in MemberId. For example, "0123" converts to 123 and passes when
        /// MemberId is 123. Trader names follow the same shape with a three-character limit and no
        /// identity check. Each rule failure reports the same level-specific message.
        /// </summary>
        public static bool ValidateLevelName(string level, string name, ref string ErrorMessage)
        {
            ErrorMessage = string.Empty;
            try
            {
                if (ValidateLevel(level, ref ErrorMessage))
                {
                    if (level.ToUpper() == ApplicationConstants.MEMBER_LEVEL)
                    {
                        if (string.IsNullOrEmpty(name))
                        {
                            ErrorMessage = ConstantMessages.VALIDATELEVEL_NAME_MEMBER;
                            return false;
                        }
                        if (string.IsNullOrEmpty(name.Trim()))
                        {
                            ErrorMessage = ConstantMessages.VALIDATELEVEL_NAME_MEMBER;
                            return false;
                        }
                        if (name.Trim().Length > 4)
                        {
                            ErrorMessage = ConstantMessages.VALIDATELEVEL_NAME_MEMBER;
                            return false;
                        }
                        if (!CommonFunctions.OnlyNumeric(name))
                        {
                            ErrorMessage = ConstantMessages.VALIDATELEVEL_NAME_MEMBER;
                            return false;
                        }
                        // The conversion comes after the length and numeric checks, so at most
                        // four digits are converted and leading zeros are dropped before the
                        // comparison.
                        if (Convert.ToInt32(name) != Globals.GETInstance.MemberId)
                        {
                            ErrorMessage = ConstantMessages.VALIDATELEVEL_NAME_MEMBER;
                            return false;
                        }
                    }
                    else if (level.ToUpper() == ApplicationConstants.TRADER_LEVEL)
                    {
                        if (string.IsNullOrEmpty(name))
                        {
                            ErrorMessage = ConstantMessages.VALIDATELEVEL_NAME_TRADER;
                            return false;
                        }
                        if (string.IsNullOrEmpty(name.Trim()))
                        {
                            ErrorMessage = ConstantMessages.VALIDATELEVEL_NAME_TRADER;
                            return false;
                        }
                        // The limit applies to the trimmed text, while OnlyNumeric receives the
                        // untrimmed name.
                        if (name.Trim().Length > 3)
                        {
                            ErrorMessage = ConstantMessages.VALIDATELEVEL_NAME_TRADER;
                            return false;
                        }
                        if (!CommonFunctions.OnlyNumeric(name))
                        {
                            ErrorMessage = ConstantMessages.VALIDATELEVEL_NAME_TRADER;
                            return false;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, ExceptionUtility.MethodName);
                ErrorMessage = ConstantMessages.ERROR_LEVEL_NAME;
                return false;
            }
            return true;
        }

        /// <summary>
        /// Expects exactly one untrimmed character that converts to 0 or 1. A value such as " 1"
        /// has length 2 and is refused by the length test even though it trims to a valid digit.
        /// </summary>
        public static bool ValidateMemberLevelApply(string isMemberLevelApply, ref string ErrorMessage)
        {
            ErrorMessage = string.Empty;
            try
            {
                if (string.IsNullOrEmpty(isMemberLevelApply))
                {
                    ErrorMessage = ConstantMessages.MEMBERLEVEL_APPLY;
                    return false;
                }
                if (string.IsNullOrEmpty(isMemberLevelApply.Trim()))
                {
                    ErrorMessage = ConstantMessages.MEMBERLEVEL_APPLY;
                    return false;
                }
                if (isMemberLevelApply.Length > 1)
                {
                    ErrorMessage = ConstantMessages.MEMBERLEVEL_APPLY;
                    return false;
                }
                // A single non-digit such as "x" makes Convert.ToInt32 throw here, before the
                // OnlyNumeric test runs. It therefore ends in the catch with
                // ERROR_MEMBERLEVEL_APPLY rather than MEMBERLEVEL_APPLY.
                if (Convert.ToInt32(isMemberLevelApply) != 1 && Convert.ToInt32(isMemberLevelApply) != 0)
                {
                    ErrorMessage = ConstantMessages.MEMBERLEVEL_APPLY;
                    return false;
                }

                if (!CommonFunctions.OnlyNumeric(isMemberLevelApply))
                {
                    ErrorMessage = ConstantMessages.MEMBERLEVEL_APPLY;
                    return false;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, ExceptionUtility.MethodName);
                ErrorMessage = ConstantMessages.ERROR_MEMBERLEVEL_APPLY;
                return false;
            }
            return true;
        }

        /// <summary>
        /// Validates a '/'-separated scrip-code list. The order of checks is: total length at most
        /// 7999 characters after trimming, a cap on the number of entries, no empty entry, every
        /// code present in the ZALVITRO master, and no repeats. Unknown codes are reported before
        /// duplicates.
        /// </summary>
        public static bool ValidateBlockedScripList(string level, string blockedScripList, ref string ErrorMessage)
        {
            // An empty string passes the null and length checks but splits into one empty entry,
            // so it is refused by the loop with VALIDATE_BLOCKEDSCRIPLIST.
            ErrorMessage = string.Empty;
            try
            {
                if (ValidateLevel(level, ref ErrorMessage))
                {
                    if (blockedScripList == null)
                    {
                        ErrorMessage = ConstantMessages.VALIDATE_BLOCKEDSCRIPLIST;
                        return false;
                    }
                    if (blockedScripList.Trim() == null)
                    {
                        ErrorMessage = ConstantMessages.VALIDATE_BLOCKEDSCRIPLIST;
                        return false;
                    }
                    // The length limit is measured on the trimmed text, while the split below
                    // works on the untrimmed string.
                    if (blockedScripList.Trim().Length > 7999)
                    {
                        ErrorMessage = ConstantMessages.VALIDATE_BLOCKEDSCRIPLIST_LENGTH;
                        return false;
                    }
                    if (level.ToUpper() == ApplicationConstants.MEMBER_LEVEL)
                    {
                        // The member level allows up to 1000 entries and the trader level up to
                        // 20. A trailing '/' adds an empty entry to this count and is later
                        // refused as an empty entry.
                        if (blockedScripList != null && blockedScripList.Split(new char[] { '/' }).Count() > 1000)
                        {
                            ErrorMessage = ConstantMessages.VALIDATE_BLOCKEDSCRIPLIST_MEMBER;
                            return false;
                        }
                    }
                    else if (level.ToUpper() == ApplicationConstants.TRADER_LEVEL)
                    {
                        if (blockedScripList != null && blockedScripList.Split(new char[] { '/' }).Count() > 20)
                        {
                            ErrorMessage = ConstantMessages.VALIDATE_BLOCKEDSCRIPLIST_TRADER;
                            return false;
                        }
                    }

                    // Each entry goes through three passes: emptiness, a master lookup that
                    // collects unknown codes, and a running duplicate list. Failures are gathered
                    // over the whole list rather than stopping at the first bad code, except for
                    // the emptiness and numeric checks, which return at once.
                    var bscripList = blockedScripList.Split(new char[] { '/' });
                    List<string> _scripList = new List<string>();
                    List<string> _duplicates = new List<string>();
                    List<string> duplicates = new List<string>();

                    foreach (string bscrip in bscripList)
                    {
                        var ibscrip = bscrip;

                        if (string.IsNullOrEmpty(ibscrip))
                        {
                            ErrorMessage = ConstantMessages.VALIDATE_BLOCKEDSCRIPLIST;
                            return false;
                        }

                        if (!CommonFunctions.OnlyNumeric(ibscrip) && ibscrip.All(char.IsDigit))
                        {
                            ErrorMessage = ConstantMessages.VALIDATE_ONLYNUMERIC;
                            return false;
                        }
                        // Convert.ToInt32 throws on text that is not a whole number in Int32
                        // range. Such an entry ends in the catch with ERROR_BLOCKEDSCRIPLIST.
                        if (!MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(Convert.ToInt32(ibscrip)))
                        {
                            _scripList.Add(ibscrip);
                        }
                        duplicates.Add(ibscrip);
                        // The count includes every earlier copy, so each extra occurrence is
                        // recorded. For example, "500/500/500" yields "500,500" in the duplicate
                        // message.
                        if (duplicates.Where(x => x == ibscrip).Count() > 1)
                        {
                            _duplicates.Add(ibscrip);
                        }
                    }

                    string value = string.Join(ConstantMessages.CommaWithoutSpace, _scripList);
                    // Unknown codes are reported before duplicates. A list with both an unknown
                    // code and a repeat shows only the unknown-code message, listing every unknown
                    // code joined by CommaWithoutSpace.
                    if (_scripList.Count() > 0)
                    {
                        ErrorMessage = string.Format(ConstantMessages.VALIDATE_INVALIDSCRIPLIST, value);
                        return false;
                    }

                    string duplicateValue = string.Join(ConstantMessages.CommaWithoutSpace, _duplicates);
                    if (_duplicates.Count() > 0)
                    {
                        ErrorMessage = string.Format(ConstantMessages.VALIDATE_SCRIPLIST_DUPLICATES, duplicateValue);
                        return false;
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, ExceptionUtility.MethodName);
                ErrorMessage = ConstantMessages.ERROR_BLOCKEDSCRIPLIST;
                return false;
            }
            return true;
        }

        /// <summary>
        /// Validates a '/'-separated group-name list against these rules: at most 54 characters
        /// after trimming, at most 15 entries at any level, no empty entry, each name a key of
        /// GroupWiseLimitDict, and no repeats. Unknown names are reported before duplicates. Unlike
        /// the scrip lists, entries stay strings and are never converted to numbers, so no entry
        /// can cause a conversion exception.
        /// </summary>
        public static bool ValidateBlockedGroupList(string level, string blockedGroupList, ref string ErrorMessage)
        {
            ErrorMessage = string.Empty;
            try
            {
                if (ValidateLevel(level, ref ErrorMessage))
                {
                    if (blockedGroupList == null)
                    {
                        ErrorMessage = ConstantMessages.VALIDATE_BLOCKEDGROUPLIST;
                        return false;
                    }
                    if (blockedGroupList.Trim() == null)
                    {
                        ErrorMessage = ConstantMessages.VALIDATE_BLOCKEDGROUPLIST;
                        return false;
                    }
                    // Measured on the trimmed text, while the split works on the untrimmed string.
                    if (blockedGroupList.Trim().Length > 54)
                    {
                        ErrorMessage = ConstantMessages.VALIDATE_BLOCKEDGROUPLIST_LENGTH;
                        return false;
                    }
                    // The entry limit is the same for member and trader levels. A trailing '/'
                    // counts as an extra, empty entry, which the loop then refuses.
                    if (blockedGroupList != null && blockedGroupList.Split(new char[] { '/' }).Count() > 15)
                    {
                        ErrorMessage = ConstantMessages.VALIDATE_BLOCKEDGROUPLIST_COUNT;
                        return false;
                    }

                    var scriptListGroup = blockedGroupList.Split(new char[] { '/' });
                    List<string> scripList = new List<string>();
                    List<string> duplicateScrips = new List<string>();
                    List<string> alldsl = new List<string>();

                    foreach (string dsl in scriptListGroup)
                    {
                        var idsl = dsl;

                        if (string.IsNullOrEmpty(idsl))
                        {
                            ErrorMessage = ConstantMessages.VALIDATE_BLOCKEDGROUPLIST;
                            return false;
                        }

                        // Entries are used as typed, without trimming, as keys of
                        // GroupWiseLimitDict.
                        if (!MasterSharedMemory.GroupWiseLimitDict.ContainsKey(idsl))
                        {
                            scripList.Add(idsl);
                        }
                        alldsl.Add(idsl);
                        // Each extra occurrence is recorded, so "A/A/A" lists A twice in the
                        // duplicate message.
                        if (alldsl.Where(x => x == idsl).Count() > 1)
                        {
                            duplicateScrips.Add(idsl);
                        }
                    }

                    // Every unknown name is collected before reporting, so one message lists them
                    // all.
                    string value = string.Join(ConstantMessages.CommaWithoutSpace, scripList);
                    if (scripList.Count() > 0)
                    {
                        ErrorMessage = string.Format(ConstantMessages.INVALID_BLOCKEDGROUPLIST, value);
                        return false;
                    }

                    string duplicateValue = string.Join(ConstantMessages.CommaWithoutSpace, duplicateScrips);
                    if (duplicateScrips.Count() > 0)
                    {
                        ErrorMessage = string.Format(ConstantMessages.VALIDATE_BLOCKEDGROUPLIST_DUPLICATES, duplicateValue);
                        return false;
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, ExceptionUtility.MethodName);
                ErrorMessage = ConstantMessages.ERROR_BLOCKEDGROUPLIST;
                return false;
            }
            return true;
        }

        /// <summary>
        /// Validates a '/'-separated allowed-scrip list. The rules are: at most 199 characters
        /// after trimming, fewer than 20 entries, no empty entry, every code present in the ZALVITRO
        /// master, and no repeats.
        /// </summary>
        public static bool ValidateAllowedScripList(string level, string AllowedScripList, ref string ErrorMessage)
        {
            // Follows the same steps as ValidateBlockedScripList, except that one length limit and
            // one entry limit apply at both levels. The level only has to pass ValidateLevel.
            ErrorMessage = string.Empty;
            try
            {
                if (ValidateLevel(level, ref ErrorMessage))
                {
                    if (AllowedScripList == null)
                    {
                        ErrorMessage = ConstantMessages.VALIDATE_ALLOWEDSCRIPLIST;
                        return false;
                    }
                    if (AllowedScripList.Trim() == null)
                    {
                        ErrorMessage = ConstantMessages.VALIDATE_ALLOWEDSCRIPLIST;
                        return false;
                    }
                    if (AllowedScripList.Trim().Length > 199)
                    {
                        ErrorMessage = ConstantMessages.VALIDATE_ALLOWEDSCRIPLIST_LENGTH;
                        return false;
                    }
                    // With ">=", a list of 20 codes is refused and 19 is the largest accepted
                    // count.
                    if (AllowedScripList != null && AllowedScripList.Split(new char[] { '/' }).Count() >= 20)
                    {
                        ErrorMessage = ConstantMessages.VALIDATE_ALLOWEDSCRIPLIST_COUNT;
                        return false;
                    }

                    var aScripList = AllowedScripList.Split(new char[] { '/' });
                    List<string> _scripList = new List<string>();
                    List<string> _duplicates = new List<string>();
                    List<string> duplicates = new List<string>();

                    foreach (string ascrip in aScripList)
                    {
                        var iascrip = ascrip;

                        if (string.IsNullOrEmpty(iascrip))
                        {
                            ErrorMessage = ConstantMessages.VALIDATE_ALLOWEDSCRIPLIST;
                            return false;
                        }

                        if (!CommonFunctions.OnlyNumeric(iascrip) && iascrip.All(char.IsDigit))
                        {
                            ErrorMessage = ConstantMessages.VALIDATE_ONLYNUMERIC;
                            return false;
                        }

                        // Text that Convert.ToInt32 cannot parse throws here and ends in the catch
                        // with ERROR_ALLOWEDSCRIPLIST.
                        if (!MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(Convert.ToInt32(iascrip)))
                        {
                            _scripList.Add(iascrip);
                        }
                        duplicates.Add(iascrip);
                        // Every repeat after the first occurrence adds another copy of the code to
                        // the duplicate list.
                        if (duplicates.Where(x => x == iascrip).Count() > 1)
                        {
                            _duplicates.Add(iascrip);
                        }
                    }

                    string value = string.Join(ConstantMessages.CommaWithoutSpace, _scripList);
                    // The unknown-code check returns first. If 99999 is missing from the master,
                    // "12/12/99999" reports only 99999 and never mentions the repeated 12.
                    if (_scripList.Count() > 0)
                    {
                        ErrorMessage = string.Format(ConstantMessages.INVALID_ALLOWEDSCRIPLIST, value);
                        return false;
                    }

                    string duplicateValue = string.Join(ConstantMessages.CommaWithoutSpace, _duplicates);
                    if (_duplicates.Count() > 0)
                    {
                        ErrorMessage = string.Format(ConstantMessages.VALIDATE_ALLOWEDSCRIPLIST_DUPLICATES, duplicateValue);
                        return false;
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, ExceptionUtility.MethodName);
                ErrorMessage = ConstantMessages.ERROR_ALLOWEDSCRIPLIST;
                return false;
            }
            return true;
        }
        #endregion


    }
}
