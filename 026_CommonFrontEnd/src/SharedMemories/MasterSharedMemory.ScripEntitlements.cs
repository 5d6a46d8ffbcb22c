/*
 * Parses fixed-layout scrip-entitlement records from a binary stream into a shared dictionary,
 * then turns that dictionary into the global trading restrictions for the logged-in trader.
 * FillScripEntitlementDictBase is called once per record and stores each model under a key of
 * level text and numeric name. SetTraderEntitlementGlobalFlags must run after those records are
 * loaded. It reads the member-level and trader-level entries for the session's MemberId and
 * TraderId, merges them into UtilityTradeEntitlementParameters, and copies the trader's order
 * rights into the order-profiling view model and its settings file.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.View.Profiling;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Profiling;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using CommonFrontEnd.Model.Admin;

namespace CommonFrontEnd.SharedMemories
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using SessionData = MarketWatch.Shared.SessionData;
    #region public methods, properties
    public static partial class MasterSharedMemory
    {
        #region public methods

        /// <summary>
        /// Reads one record in a fixed order: an Int32 member-level flag, 8000 chars of blocked
        /// scrips, 55 chars of blocked groups, 200 chars of allowed scrips, then an Int32 of
        /// activity block bits. The caller must have set level and name on the model before the
        /// call, because the key and the flag routing depend on them.
        /// </summary>
        public static void FillScripEntitlementDictBase(BinaryReader bReader, ScripEntitlementModel oSEModel)
        {
            Int32 iMemberLevelFlag = bReader.ReadInt32();
            // A record whose upper-cased level equals the level text used for the member key in
            // SetTraderEntitlementGlobalFlags stores the flag as isMemberLevelApplyAdmin. Any
            // other level stores it as isMemberLevelApply, which later decides whether member
            // restrictions merge into the trader's.
            if (oSEModel.level.ToUpper() == CharEncryption.쏳쏣())
                oSEModel.isMemberLevelApplyAdmin = Convert.ToBoolean(iMemberLevelFlag);
            else
                oSEModel.isMemberLevelApply = Convert.ToBoolean(iMemberLevelFlag);

            // The field has a fixed width, so the full 8000 chars are always consumed. Skipping
            // this read would shift every later field.
            String sBlockedScrips = (new String(bReader.ReadChars(8000))); // lengthtoread = 8000, 665 scrips
            // Keeps only the text before the first NUL, so the padding after the data and anything
            // past it is dropped. A field that starts with NUL becomes empty and takes the
            // empty-list branch.
            sBlockedScrips = sBlockedScrips.Split('\0')[0];
            if (!String.IsNullOrEmpty(sBlockedScrips))
            {
                // Codes are '/'-separated. One marker token is then removed, and Distinct
                // collapses repeats in first-seen order: three codes where the first and third are
                // equal leave two entries.
                oSEModel.BlockedScripList = sBlockedScrips.Split('/').ToList();
                oSEModel.BlockedScripList.RemoveAll(x => x == CharEncryption.巸앰());
                oSEModel.BlockedScripList = oSEModel.BlockedScripList.Distinct().ToList();
            }
            else oSEModel.BlockedScripList = new List<string>();


            // Same fixed-width, NUL-trimmed, '/'-split handling as the blocked scrips, but over a
            // 55-char field.
            String sGroupBlock = (new String(bReader.ReadChars(55)));  // lengthtoread = 55, 10 group
            sGroupBlock = sGroupBlock.Split('\0')[0];
            if (!String.IsNullOrEmpty(sGroupBlock))
            {
                oSEModel.groupBlock = sGroupBlock.Split('/').ToList();
                oSEModel.groupBlock.RemoveAll(x => x == CharEncryption.巸앰());
                oSEModel.groupBlock = oSEModel.groupBlock.Distinct().ToList();
            }
            else oSEModel.groupBlock = new List<String>();

            // Allowed scrips use the same parsing, over a 200-char field.
            String sAllowedScrips = (new String(bReader.ReadChars(200))); // lengthtoread = 200, 18 scrips
            sAllowedScrips = sAllowedScrips.Split('\0')[0];
            if (!String.IsNullOrEmpty(sAllowedScrips))
            {
                oSEModel.allowScrips = sAllowedScrips.Split('/').ToList();
                oSEModel.allowScrips.RemoveAll(x => x == CharEncryption.巸앰());
                oSEModel.allowScrips = oSEModel.allowScrips.Distinct().ToList();

            }
            else oSEModel.allowScrips = new List<String>();


            // Each surveillance block flag below is one bit of this word. The masks 2, 8, 32 …
            // 33554432 test the odd bits 1 through 25. Example: a value of 10 (2|8) sets only
            // GSM0Block and GSM1Block.
            Int32 iActivityBlockedFlags = bReader.ReadInt32();

            // GSM
            oSEModel.GSM0Block = ((iActivityBlockedFlags & 2) == 2);
            // Bit 3.
            oSEModel.GSM1Block = ((iActivityBlockedFlags & 8) == 8);
            oSEModel.GSM2Block = ((iActivityBlockedFlags & 32) == 32);
            oSEModel.GSM3Block = ((iActivityBlockedFlags & 128) == 128);
            oSEModel.GSM4Block = ((iActivityBlockedFlags & 512) == 512);
            oSEModel.GSM5Block = ((iActivityBlockedFlags & 2048) == 2048);
            oSEModel.GSM6Block = ((iActivityBlockedFlags & 8192) == 8192);

            // SMS
            oSEModel.SMS1Block = ((iActivityBlockedFlags & 32768) == 32768);

            // ASM
            oSEModel.ASM_LT1Block = ((iActivityBlockedFlags & 131072) == 131072);
            oSEModel.ASM_LT2Block = ((iActivityBlockedFlags & 524288) == 524288);

            //IRP
            oSEModel.IRP0Block = ((iActivityBlockedFlags & 2097152) == 2097152);
            oSEModel.IRP1Block = ((iActivityBlockedFlags & 8388608) == 8388608);
            oSEModel.IRP2Block = ((iActivityBlockedFlags & 33554432) == 33554432);

            // ASM_ST
            if ((iActivityBlockedFlags >> 26 & 1) == 0)
                oSEModel.ASM_ST1Block = false;
            else
                oSEModel.ASM_ST1Block = true;

            // Bits 26 to 29 are tested by shifting instead of masking. Shift binds tighter than &,
            // so the expression is (flags >> n) & 1. Bits 26, 27, 28 and 29 map to ASM_ST1,
            // ASM_ST2, ASM_LT3 and ASM_LT4 respectively.
            if ((iActivityBlockedFlags >> 27 & 1) == 0)
                oSEModel.ASM_ST2Block = false;
            else
                oSEModel.ASM_ST2Block = true;


            if ((iActivityBlockedFlags >> 28 & 1) == 0)
                oSEModel.ASM_LT3Block = false;
            else
                oSEModel.ASM_LT3Block = true;

            if ((iActivityBlockedFlags >> 29 & 1) == 0)
                oSEModel.ASM_LT4Block = false;
            else
                oSEModel.ASM_LT4Block = true;



            // The key uses level exactly as stored, without the upper-casing used in the
            // comparison above. Lookups therefore match only if the case is the same. name must
            // parse as an Int32, or Convert.ToInt32 throws before anything is stored.
            KeyValuePair<String, Int32> kvpMemberEntitlementLevel = new KeyValuePair<string, int>(oSEModel.level.ToString(), Convert.ToInt32(oSEModel.name));
            // When a key repeats, TryAdd keeps the earlier model and this record is silently not
            // stored.
            objScripEntitlementDictBase.TryAdd(kvpMemberEntitlementLevel, oSEModel);
        }

        /// <summary>
        /// Rebuilds the session's entitlement globals: it clears them, copies product permissions,
        /// merges scrip lists and surveillance flags, and finally applies order rights. The steps
        /// run in sequence, and the second loop runs even if the merge step throws.
        /// </summary>
        public static void SetTraderEntitlementGlobalFlags()
        {
            // These locals hold a snapshot of the member-level entry. They keep their empty or
            // false defaults when no such entry exists, so the later merge adds nothing.
            List<String> memberBlockedList = new List<string>();
            List<String> memberAllowedList = new List<string>();
            List<String> memberGroupBlocked = new List<string>();
            Boolean memberGSM0Blocked = false;
            Boolean memberGSM1Blocked = false;
            Boolean memberGSM2Blocked = false;
            Boolean memberGSM3Blocked = false;
            Boolean memberGSM4Blocked = false;
            Boolean memberGSM5Blocked = false;
            Boolean memberGSM6Blocked = false;
            Boolean memberASM_LT1Blocked = false;
            Boolean memberASM_LT2Blocked = false;
            Boolean memberASM_LT3Blocked = false;
            Boolean memberASM_LT4Blocked = false;
            Boolean memberSMS1Blocked = false;
            Boolean memberIRP0Blocked = false;
            Boolean memberIRP1Blocked = false;
            Boolean memberIRP2Blocked = false;
            Boolean memberASM_ST1Blocked = false;
            Boolean memberASM_ST2Blocked = false;

            // Resetting first means a session with no matching entries ends with cleared values
            // rather than ones left from an earlier load.
            ClientProfilingVM.ClientViewTypeView = string.Empty;
            UtilityTradeEntitlementParameters.TraderEntitlement_ClearGlobalFlags();

            // Trader entries store TraderId as text, so the session's numeric TraderId is compared
            // through ToString.
            foreach (KeyValuePair<Int32, TraderEntitlementModel> kvpTE in objTraderEntitlementDictBase)
            {
                if (kvpTE.Value.TraderId == SessionData.GETInstance.TraderId.ToString())
                {
                    UtilityTradeEntitlementParameters.FourLAllow = kvpTE.Value.FourLAllow;
                    UtilityTradeEntitlementParameters.SixLAllow = kvpTE.Value.SixLAllow;
                    UtilityTradeEntitlementParameters.AuctionAllow = kvpTE.Value.AuctionAllow;
                    UtilityTradeEntitlementParameters.BlockDealAllow = kvpTE.Value.BlockDealAllow;
                    UtilityTradeEntitlementParameters.ODDlotAllow = kvpTE.Value.ODDlotAllow;
                    UtilityTradeEntitlementParameters.InstTradingAllow = kvpTE.Value.InstTradingAllow;
                    // Only the first entry matching the trader is used.
                    break;
                }
            }

            // Failures in the lookup and merge are logged with code -1 and not rethrown. Globals
            // already assigned before the failure stay in place.
            try
            {
                // Same level text that FillScripEntitlementDictBase checks for
                // isMemberLevelApplyAdmin, paired with the session MemberId.
                KeyValuePair<String, Int32> kvpMemberEntitlementLevel = new KeyValuePair<string, int>(CharEncryption.쏳쏣(), (Int32)SessionData.GETInstance.MemberId);
                KeyValuePair<String, Int32> kvpTraderEntitlementLevel;
                // The member entry is only captured here. It reaches the globals solely through
                // the merge below, so without a trader-level entry member restrictions are not
                // applied.
                if (objScripEntitlementDictBase.Keys.Contains(kvpMemberEntitlementLevel))
                {
                    ScripEntitlementModel tmpMemberSEModel = objScripEntitlementDictBase[kvpMemberEntitlementLevel];
                    if (tmpMemberSEModel != null)
                    {
                        // These are references to the model's own lists, not copies.
                        memberBlockedList = tmpMemberSEModel.BlockedScripList;
                        memberAllowedList = tmpMemberSEModel.allowScrips;
                        memberGroupBlocked = tmpMemberSEModel.groupBlock;

                        // GSM
                        memberGSM0Blocked = tmpMemberSEModel.GSM0Block;
                        memberGSM1Blocked = tmpMemberSEModel.GSM1Block;
                        memberGSM2Blocked = tmpMemberSEModel.GSM2Block;
                        memberGSM3Blocked = tmpMemberSEModel.GSM3Block;
                        memberGSM4Blocked = tmpMemberSEModel.GSM4Block;
                        memberGSM5Blocked = tmpMemberSEModel.GSM5Block;
                        memberGSM6Blocked = tmpMemberSEModel.GSM6Block;
                        // ASM
                        memberASM_LT1Blocked = tmpMemberSEModel.ASM_LT1Block;
                        memberASM_LT2Blocked = tmpMemberSEModel.ASM_LT2Block;
                        memberASM_LT3Blocked = tmpMemberSEModel.ASM_LT3Block;
                        memberASM_LT4Blocked = tmpMemberSEModel.ASM_LT4Block;
                        // SMS
                        memberSMS1Blocked = tmpMemberSEModel.SMS1Block;
                        // IRP
                        memberIRP0Blocked = tmpMemberSEModel.IRP0Block;
                        memberIRP1Blocked = tmpMemberSEModel.IRP1Block;
                        memberIRP2Blocked = tmpMemberSEModel.IRP2Block;
                        // ASM_ST
                        memberASM_ST1Blocked = tmpMemberSEModel.ASM_ST1Block;
                        memberASM_ST2Blocked = tmpMemberSEModel.ASM_ST2Block;
                    }
                }

                // Trader-level key: a different level text paired with the session TraderId.
                kvpTraderEntitlementLevel = new KeyValuePair<string, int>(CharEncryption.싧쌅(), (Int32)SessionData.GETInstance.TraderId);
                if (objScripEntitlementDictBase.Keys.Contains(kvpTraderEntitlementLevel))
                {
                    ScripEntitlementModel tmpTraderSEModel = objScripEntitlementDictBase[kvpTraderEntitlementLevel];
                    if (tmpTraderSEModel != null)
                    {
                        // Each trader list replaces the corresponding global list only when that
                        // global list is currently non-null.
                        if (UtilityTradeEntitlementParameters.membertraderBlockScripList != null)
                        {
                            UtilityTradeEntitlementParameters.membertraderBlockScripList = tmpTraderSEModel.BlockedScripList;
                        }
                        if (UtilityTradeEntitlementParameters.membertraderAllowedScripList != null)
                        {
                            UtilityTradeEntitlementParameters.membertraderAllowedScripList = tmpTraderSEModel.allowScrips;
                        }
                        if (UtilityTradeEntitlementParameters.membertraderGroupBlocked != null)
                        {
                            UtilityTradeEntitlementParameters.membertraderGroupBlocked = tmpTraderSEModel.groupBlock;
                        }
                        // The trader entry's surveillance flags are written unconditionally,
                        // overwriting the cleared state.
                        UtilityTradeEntitlementParameters.admin_GSMLevel0 = tmpTraderSEModel.GSM0Block;
                        UtilityTradeEntitlementParameters.admin_GSMLevel1 = tmpTraderSEModel.GSM1Block;
                        UtilityTradeEntitlementParameters.admin_GSMLevel2 = tmpTraderSEModel.GSM2Block;
                        UtilityTradeEntitlementParameters.admin_GSMLevel3 = tmpTraderSEModel.GSM3Block;
                        UtilityTradeEntitlementParameters.admin_GSMLevel4 = tmpTraderSEModel.GSM4Block;
                        UtilityTradeEntitlementParameters.admin_GSMLevel5 = tmpTraderSEModel.GSM5Block;
                        UtilityTradeEntitlementParameters.admin_GSMLevel6 = tmpTraderSEModel.GSM6Block;
                        UtilityTradeEntitlementParameters.admin_ASM_LTLevel1 = tmpTraderSEModel.ASM_LT1Block;
                        UtilityTradeEntitlementParameters.admin_ASM_LTLevel2 = tmpTraderSEModel.ASM_LT2Block;
                        UtilityTradeEntitlementParameters.admin_ASM_LTLevel3 = tmpTraderSEModel.ASM_LT3Block;
                        UtilityTradeEntitlementParameters.admin_ASM_LTLevel4 = tmpTraderSEModel.ASM_LT4Block;
                        UtilityTradeEntitlementParameters.admin_SMSLevel1 = tmpTraderSEModel.SMS1Block;
                        UtilityTradeEntitlementParameters.admin_IRPLevel0 = tmpTraderSEModel.IRP0Block;
                        UtilityTradeEntitlementParameters.admin_IRPLevel1 = tmpTraderSEModel.IRP1Block;
                        UtilityTradeEntitlementParameters.admin_IRPLevel2 = tmpTraderSEModel.IRP2Block;
                        UtilityTradeEntitlementParameters.admin_ASM_STLevel1 = tmpTraderSEModel.ASM_ST1Block;
                        UtilityTradeEntitlementParameters.admin_ASM_STLevel2 = tmpTraderSEModel.ASM_ST2Block;
                        // Merging happens only when the trader record's member-level flag is set
                        // and a member entry exists. Lists become the union of both, with
                        // duplicates removed: trader [A,B] and member [B,C] give [A,B,C]. Each
                        // flag becomes trader OR member.
                        if (tmpTraderSEModel.isMemberLevelApply)
                        {
                            if (objScripEntitlementDictBase.Keys.Contains(kvpMemberEntitlementLevel))
                            {
                                // A null member list is skipped, leaving the trader list as it
                                // was.
                                if (memberBlockedList != null)
                                {
                                    UtilityTradeEntitlementParameters.membertraderBlockScripList = UtilityTradeEntitlementParameters.membertraderBlockScripList.Concat(memberBlockedList).ToList();
                                    UtilityTradeEntitlementParameters.membertraderBlockScripList = UtilityTradeEntitlementParameters.membertraderBlockScripList.Distinct().ToList();
                                }
                                if (memberAllowedList != null)
                                {
                                    UtilityTradeEntitlementParameters.membertraderAllowedScripList = UtilityTradeEntitlementParameters.membertraderAllowedScripList.Concat(memberAllowedList).ToList();
                                    UtilityTradeEntitlementParameters.membertraderAllowedScripList = UtilityTradeEntitlementParameters.membertraderAllowedScripList.Distinct().ToList();
                                }
                                if (memberGroupBlocked != null)
                                {
                                    UtilityTradeEntitlementParameters.membertraderGroupBlocked = UtilityTradeEntitlementParameters.membertraderGroupBlocked.Concat(memberGroupBlocked).ToList();
                                    UtilityTradeEntitlementParameters.membertraderGroupBlocked = UtilityTradeEntitlementParameters.membertraderGroupBlocked.Distinct().ToList();
                                }
                                // GSM
                                if (UtilityTradeEntitlementParameters.admin_GSMLevel0 == false)
                                    UtilityTradeEntitlementParameters.admin_GSMLevel0 = memberGSM0Blocked;

                                // Only a false trader flag can be raised by the member flag.
                                // Example: trader false with member true gives true, and trader
                                // true stays true whatever the member says.
                                if (UtilityTradeEntitlementParameters.admin_GSMLevel1 == false)
                                    UtilityTradeEntitlementParameters.admin_GSMLevel1 = memberGSM1Blocked;

                                if (UtilityTradeEntitlementParameters.admin_GSMLevel2 == false)
                                    UtilityTradeEntitlementParameters.admin_GSMLevel2 = memberGSM2Blocked;

                                if (UtilityTradeEntitlementParameters.admin_GSMLevel3 == false)
                                    UtilityTradeEntitlementParameters.admin_GSMLevel3 = memberGSM3Blocked;

                                if (UtilityTradeEntitlementParameters.admin_GSMLevel4 == false)
                                    UtilityTradeEntitlementParameters.admin_GSMLevel4 = memberGSM4Blocked;

                                if (UtilityTradeEntitlementParameters.admin_GSMLevel5 == false)
                                    UtilityTradeEntitlementParameters.admin_GSMLevel5 = memberGSM5Blocked;

                                if (UtilityTradeEntitlementParameters.admin_GSMLevel6 == false)
                                    UtilityTradeEntitlementParameters.admin_GSMLevel6 = memberGSM6Blocked;

                                //ASM
                                if (UtilityTradeEntitlementParameters.admin_ASM_LTLevel1 == false)
                                    UtilityTradeEntitlementParameters.admin_ASM_LTLevel1 = memberASM_LT1Blocked;

                                if (UtilityTradeEntitlementParameters.admin_ASM_LTLevel2 == false)
                                    UtilityTradeEntitlementParameters.admin_ASM_LTLevel2 = memberASM_LT2Blocked;

                                if (UtilityTradeEntitlementParameters.admin_ASM_LTLevel3 == false)
                                    UtilityTradeEntitlementParameters.admin_ASM_LTLevel3 = memberASM_LT3Blocked;

                                if (UtilityTradeEntitlementParameters.admin_ASM_LTLevel4 == false)
                                    UtilityTradeEntitlementParameters.admin_ASM_LTLevel4 = memberASM_LT4Blocked;
                                //SMS
                                if (UtilityTradeEntitlementParameters.admin_SMSLevel1 == false)
                                    UtilityTradeEntitlementParameters.admin_SMSLevel1 = memberSMS1Blocked;
                                //IRP
                                if (UtilityTradeEntitlementParameters.admin_IRPLevel0 == false)
                                    UtilityTradeEntitlementParameters.admin_IRPLevel0 = memberIRP0Blocked;

                                if (UtilityTradeEntitlementParameters.admin_IRPLevel1 == false)
                                    UtilityTradeEntitlementParameters.admin_IRPLevel1 = memberIRP1Blocked;

                                if (UtilityTradeEntitlementParameters.admin_IRPLevel2 == false)
                                    UtilityTradeEntitlementParameters.admin_IRPLevel2 = memberIRP2Blocked;

                                //ASM_ST
                                if (UtilityTradeEntitlementParameters.admin_ASM_STLevel1 == false)
                                    UtilityTradeEntitlementParameters.admin_ASM_STLevel1 = memberASM_ST1Blocked;

                                if (UtilityTradeEntitlementParameters.admin_ASM_STLevel2 == false)
                                    UtilityTradeEntitlementParameters.admin_ASM_STLevel2 = memberASM_ST2Blocked;
                            }

                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // The error text passed to the logger is an encoded constant.
                ExceptionUtility.LogError(ex, -1, CharEncryption.秮쏸쏩());
            }

            // Second pass over the same entries: applies branch and order rights for the first
            // entry matching the session trader.
            foreach (KeyValuePair<Int32, TraderEntitlementModel> kvpTE in objTraderEntitlementDictBase)
            {
                if (kvpTE.Value.TraderId == SessionData.GETInstance.TraderId.ToString())
                {
                    // A null Branch leaves the global Branch unchanged.
                    if (kvpTE.Value.Branch != null) UtilityTradeEntitlementParameters.Branch = kvpTE.Value.Branch;

                    if (kvpTE.Value.OrderRights != null)
                    {
                        UtilityTradeEntitlementParameters.OrderRights = kvpTE.Value.OrderRights;

                        // All three options are enabled before their checked states change and
                        // disabled again at the end. Whenever OrderRights is non-null, all three
                        // finish disabled.
                        OrderProfilingVM.GetInstance.WarningEnabled = true;
                        OrderProfilingVM.GetInstance.NotAllowedEnabled = true;
                        OrderProfilingVM.GetInstance.AllowedEnabled = true;

                        // Exactly one option is checked for each of the three recognised codes.
                        // Any other non-null code leaves the checked states as they were, and
                        // those are still saved.
                        if (kvpTE.Value.OrderRights == CharEncryption.쏳쏞())
                        {
                            OrderProfilingVM.GetInstance.WarningChecked = true;
                            OrderProfilingVM.GetInstance.NotAllowedChecked = false;
                            OrderProfilingVM.GetInstance.AllowedChecked = false;

                        }
                        else if (kvpTE.Value.OrderRights == CharEncryption.쏳쏽())
                        {
                            OrderProfilingVM.GetInstance.WarningChecked = false;
                            OrderProfilingVM.GetInstance.NotAllowedChecked = true;
                            OrderProfilingVM.GetInstance.AllowedChecked = false;


                        }
                        else if (kvpTE.Value.OrderRights == CharEncryption.쏳쏾())
                        {
                            OrderProfilingVM.GetInstance.WarningChecked = false;
                            OrderProfilingVM.GetInstance.NotAllowedChecked = false;
                            OrderProfilingVM.GetInstance.AllowedChecked = true;

                        }
                        // The three checked states are written as "True"/"False" strings under one
                        // settings section, so the file matches what the view model now shows.
                        MainWindowVM.parserOS.AddSetting(CharEncryption.쏳쏻(), CharEncryption.쏳쐇(), OrderProfilingVM.GetInstance.WarningChecked.ToString());
                        MainWindowVM.parserOS.AddSetting(CharEncryption.쏳쏻(), CharEncryption.쏳쏿(), OrderProfilingVM.GetInstance.NotAllowedChecked.ToString());
                        MainWindowVM.parserOS.AddSetting(CharEncryption.쏳쏻(), CharEncryption.쐈(), OrderProfilingVM.GetInstance.AllowedChecked.ToString());
                        // SaveSettings writes to OrderSettingsINIPath only after all three
                        // AddSetting calls.
                        MainWindowVM.parserOS.SaveSettings(MainWindowVM.OrderSettingsINIPath.ToString());

                        OrderProfilingVM.GetInstance.WarningEnabled = false;
                        OrderProfilingVM.GetInstance.NotAllowedEnabled = false;
                        OrderProfilingVM.GetInstance.AllowedEnabled = false;
                    }

                    // Stops at the first matching trader, whether or not OrderRights was set.
                    break;
                }
            }
        }
        #endregion
    }
    #endregion
}
