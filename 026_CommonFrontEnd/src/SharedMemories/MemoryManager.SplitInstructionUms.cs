/*
 * Turns each group of a split instruction details message into a MainInstructionModel and files it
 * into the instruction state kept on MainWindowVM. A group is first checked against the scrip
 * master and then copied field by field. Unless it is an online group arriving before split EOD is
 * completed, it is then given names from the dealer and trader memories and a status from its
 * status text and AUD flag. Offline groups also get pending, traded and exchange quantities and an
 * average price from CommonFunctions. Routing by status then queues the model for acknowledgement,
 * stores it in InstructionMemory or reactivates a stored entry, and each route raises a
 * MainWindowVM callback.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using C = CommonFrontEnd.Common;
using Institution = CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.ETIMessageStructure;
using System.Windows.Controls.Primitives;
using CommonFrontEnd.Model;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Institution;
using System.Windows.Threading;
using System.Windows.Automation.Peers;

namespace CommonFrontEnd.SharedMemories
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using InstitutionTerminalVM = MarketWatch.Shared.SessionData;
    public static partial class MemoryManager
    {
        #region Members

        #region SplitOrder
        /// <summary>
        /// Processes one message. The groups read the same MainWindowVM memories and
        /// SplitCountRecords, so a later group sees the changes an earlier one made. An exception
        /// while handling a group, for example from Convert.ToDateTime or from Trim on a null
        /// field, leaves the loop, and the rest of that message is not handled. The method hides,
        /// shows and focuses WPF windows, which WPF allows only on the UI thread, so it has to be
        /// called there.
        /// </summary>
        private static void OnSplitInstructionDetailsUMSReceive(SplitInstructionDetailsUMS priceDetails)
        {
            // Set from the scrip's decimal count before each use; the starting 0 is never read.
            int priceDescriptor = 0;
            // A null message is ignored and nothing is logged.
            if (priceDetails != null)
            {
                // Groups are handled in list order, and each group produces its own model.
                foreach (SplitInstructionDetailsUMSGrp item in priceDetails.lstSplitInstructionDetailsUMSGrp)
                {
                    var SplitInstrdetails = new SplitInstructionDetailsUMSGrp();
                    // MainInstructionModel is a reference type, since a property is assigned
                    // through a dictionary indexer further down. The object put into a memory is
                    // therefore the same one this method changes later and passes to the
                    // callbacks.
                    var splitinstructionrecieved = new MainInstructionModel();
                    SplitInstrdetails = (SplitInstructionDetailsUMSGrp)item;

                    // A group whose scrip code is 0 or is not a key of objScripMasterDictAll
                    // produces only an error log entry. No model is stored, no callback runs and
                    // no final log line is written, and the loop moves on to the next group.
                    if (SplitInstrdetails.ScripCode == 0 || !MasterSharedMemory.objScripMasterDictAll.ContainsKey(Convert.ToInt64(SplitInstrdetails.ScripCode)))
                    {
                        string msgbody = string.Empty;
                        // Identifies the group in the log as member, separator, trader. For
                        // example, member 12 and trader 5 give "12", the separator, then "5".
                        string id = SplitInstrdetails.InstMember.ToString() + FrontEndConstants.Member_Trader_Seprator + SplitInstrdetails.InstTrader.ToString();
                        msgbody = string.Format(Constants.MessageStrings.OnSplitInstructionDetailsUMSReceiveScripHandlingError, id, SplitInstrdetails.ScripCode);
                        UtilitiesModule.MessageLogger.LogMessage(msgbody, System.Diagnostics.EventLogEntryType.Error, ErrorIDClass.InsLogError);
                    }
                    else
                    {
                        // The number of decimal places for this ZALVITRO equity scrip. The raw integer
                        // prices in the message are scaled by it below.
                        priceDescriptor = CommonFunctions.GetDecimal(SplitInstrdetails.ScripCode, Exchange.ZALVITRO, Segment.Equity);

                        // Plain copy of identifiers and fields. Numeric quantity, disclosed
                        // quantity, duration and interval are stored as text.
                        splitinstructionrecieved.ParentInstructionID = SplitInstrdetails.ParentInstructionID;
                        splitinstructionrecieved.SplitInstructionID = SplitInstrdetails.SplitInstructionID;
                        // The scrip id is looked up by scrip code and the exchange enum's name.
                        splitinstructionrecieved.ScripID = CommonFunctions.GetScripId(SplitInstrdetails.ScripCode, Exchange.ZALVITRO.ToString());
                        splitinstructionrecieved.ScripCode = SplitInstrdetails.ScripCode.ToString();
                        splitinstructionrecieved.DisclosedQuantity = SplitInstrdetails.DisclosedQuantity.ToString();
                        splitinstructionrecieved.Duration = SplitInstrdetails.Duration.ToString();
                        splitinstructionrecieved.Interval = SplitInstrdetails.Interval.ToString();
                        // Both price forms come from the raw integer ConditionPrice and the
                        // decimal count. The text comes from GetCorrectPriceString. The number is
                        // the raw value divided in double arithmetic by ten to that power and then
                        // converted to decimal, so 123450 with 2 decimals gives 1234.5.
                        splitinstructionrecieved.Price = CommonFunctions.GetCorrectPriceString(SplitInstrdetails.ConditionPrice, priceDescriptor);
                        splitinstructionrecieved.PriceInDecimal = Convert.ToDecimal(SplitInstrdetails.ConditionPrice / Math.Pow(10, priceDescriptor));
                        // RetentionType 0 maps to IOC and 1 maps to EOS. Every other value,
                        // including negative ones, maps to EOD.
                        if (SplitInstrdetails.RetentionType == 0)
                        {
                            splitinstructionrecieved.Retention = Order.RetType.IOC;
                        }
                        else if (SplitInstrdetails.RetentionType == 1)
                        {
                            splitinstructionrecieved.Retention = Order.RetType.EOS;
                        }
                        else
                        {
                            splitinstructionrecieved.Retention = Order.RetType.EOD;
                        }
                        // ConditionPrice receives the formatted Price text, not the raw integer.
                        splitinstructionrecieved.ConditionPrice = splitinstructionrecieved.Price;
                        splitinstructionrecieved.Quantity = SplitInstrdetails.Quantity.ToString();
                        splitinstructionrecieved.SplitIncreamentalQuantity = SplitInstrdetails.SplitIncreamentalQuantity;
                        splitinstructionrecieved.InternalRemarksForSplit = SplitInstrdetails.Filler4;
                        splitinstructionrecieved.DeletedQuantity = SplitInstrdetails.DeletedQuantity;
                        // The message's TradedQuantity is overwritten with 0 just below. Only the
                        // offline branches of the status switch set it again, from
                        // GetTotalTradedQtyofInstruction. AcceptedQuantity likewise starts at 0.
                        splitinstructionrecieved.TradedQuantity = SplitInstrdetails.TradedQuantity;
                        splitinstructionrecieved.AcceptedQuantity = 0;
                        splitinstructionrecieved.TradedQuantity = 0;

                        // Each flag is true only when its trimmed text equals IndicatorYes. A null
                        // field (through ?.) or any other text gives false.
                        splitinstructionrecieved.IsStartTime = SplitInstrdetails.IsStartTime?.Trim() == FrontEndConstants.IndicatorYes;
                        splitinstructionrecieved.IsEndTimeEOD = SplitInstrdetails.IsEndTimeEOD?.Trim() == FrontEndConstants.IndicatorYes;
                        // IsEndTimeCustom, InstructionType and PriceCondition are trimmed without
                        // ?., so a null value in any of them throws a NullReferenceException and
                        // ends the message.
                        splitinstructionrecieved.IsEndTimeCustom = SplitInstrdetails.IsEndTimeCustom.Trim() == FrontEndConstants.IndicatorYes;
                        splitinstructionrecieved.IsMaxVolume = SplitInstrdetails.IsMaxVolume?.Trim() == FrontEndConstants.IndicatorYes;
                        // Text equal to OrderTypeRegularCharacter gives OrderPriceType value 0;
                        // any other text gives 1.
                        splitinstructionrecieved.InstructionType = (OrderPriceType)(SplitInstrdetails.InstructionType.Trim() == FrontEndConstants.OrderTypeRegularCharacter ? 0 : 1);
                        // The mapping runs the other way here: text equal to VolumeIndicator gives
                        // PriceConditionType value 1, and any other text gives 0.
                        splitinstructionrecieved.PriceCondition = (PriceConditionType)(SplitInstrdetails.PriceCondition.Trim() == FrontEndConstants.VolumeIndicator ? 1 : 0);
                        splitinstructionrecieved.BuyOrSell = SplitInstrdetails.BuyOrSell;
                        splitinstructionrecieved.CopyParentInst = SplitInstrdetails.CopyParentInst;
                        splitinstructionrecieved.AUDFlag = SplitInstrdetails.AUDFlag;
                        // This is the initial request type from the AUD flag. The status switch
                        // below overwrites it for every Pending, Accepted or Rejected group whose
                        // flag is Add, Update or Delete, so this value remains only for other
                        // status or flag texts.
                        splitinstructionrecieved.RequestType = CommonFunctions.GetAUDDetails(splitinstructionrecieved.AUDFlag);
                        // Every model built here is marked as not manual.
                        splitinstructionrecieved.IsManualInstruction = FrontEndConstants.IndicatorNo;
                        splitinstructionrecieved.StartTime = SplitInstrdetails.StartTime;
                        splitinstructionrecieved.EndTime = SplitInstrdetails.EndTime;
                        splitinstructionrecieved.Account = SplitInstrdetails.Account;
                        // A non-null SplitDeleteReason on the SplitDeleteReasonVM singleton
                        // replaces the message's Instruction text. It is read again for each group
                        // and is not cleared here, so while it is set every group of the message
                        // receives it.
                        if (SplitDeleteReasonVM.GetInstance.SplitDeleteReason != null)
                        {
                            splitinstructionrecieved.Instruction = SplitDeleteReasonVM.GetInstance.SplitDeleteReason;
                        }
                        else
                        {
                            splitinstructionrecieved.Instruction = SplitInstrdetails.Instruction;
                        }
                        splitinstructionrecieved.LastUpdated = SplitInstrdetails.InstructionTimeStamp;
                        // The formatted timestamp is the prefix for the dealer log lines and the
                        // old-instruction text built further down. Convert.ToDateTime must be able
                        // to read LastUpdated; a value it cannot convert throws and stops the
                        // message.
                        splitinstructionrecieved.LastUpdateInDateTimeFormat = Convert.ToDateTime(splitinstructionrecieved.LastUpdated).ToString(FrontEndConstants.dateTimeFormat);

                        // Set IsDeleted for GW+WS restart case
                        splitinstructionrecieved.IsDeleted = SplitInstrdetails.IsDeleted?.Trim() == FrontEndConstants.IndicatorYes ? true : false;
                        // IsOnlineUMS is compared untrimmed in the EOD gate and the trade-time
                        // refresh below, but trimmed inside the status switch.
                        splitinstructionrecieved.IsOnlineUMS = SplitInstrdetails.IsOnlineUMS;
                        splitinstructionrecieved.BoltMember = SplitInstrdetails.BoltMember;
                        splitinstructionrecieved.BoltTrader = SplitInstrdetails.BoltTrader;
                        splitinstructionrecieved.InstMember = SplitInstrdetails.InstMember;
                        splitinstructionrecieved.InstDealer = SplitInstrdetails.InstTrader;
                        splitinstructionrecieved.InstTrader = SplitInstrdetails.InstTrader;

                        #region Split Details rquest begain
                        // Before split EOD is completed, an online group only counts down
                        // SplitCountRecords, which never goes below zero (1 becomes 0, and 0 stays
                        // 0). Such a group gets no names, no status, no memory change, no callback
                        // and no final log line. Offline groups, and every group once EOD is
                        // completed, take the full path below.
                        if (!MainWindowVM.IsSplitEODCompleted && splitinstructionrecieved.IsOnlineUMS == FrontEndConstants.IndicatorYes)
                        {
                            if (SplitCountRecords > 0)
                                SplitCountRecords--;
                        }
                        else
                        {
                            // The dealer key is member times 10000 plus trader, so member 12 and
                            // trader 5 give 120005. When the key is absent, the member, trader and
                            // short names stay unset.
                            int id1 = SplitInstrdetails.InstMember * 10000 + SplitInstrdetails.InstTrader;
                            if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(Convert.ToInt32(id1)))
                            {
                                splitinstructionrecieved.MemberName = MainWindowVM.GetInstance.DealerMemory[Convert.ToInt32(id1)].DealerName;
                                splitinstructionrecieved.TraderName = MainWindowVM.GetInstance.DealerMemory[Convert.ToInt32(id1)].InstituteName;
                                splitinstructionrecieved.InstShortName = MainWindowVM.GetInstance.DealerMemory[Convert.ToInt32(id1)].ShortName;
                            }

                            // Same text as the group id in the scrip error log.
                            splitinstructionrecieved.InstMemberDealer = SplitInstrdetails.InstMember.ToString() + FrontEndConstants.Member_Trader_Seprator + SplitInstrdetails.InstTrader.ToString();
                            splitinstructionrecieved.MaxVolume = SplitInstrdetails.MaxVolume.ToString();
                            splitinstructionrecieved.CreatedMemberBy = SplitInstrdetails.CreatedMemberBy;
                            splitinstructionrecieved.CreatedTraderBy = SplitInstrdetails.CreatedTraderBy;
                            splitinstructionrecieved.UpdatedMemberBy = SplitInstrdetails.UpdatedMemberBy;
                            splitinstructionrecieved.UpdatedTraderBy = SplitInstrdetails.UpdatedTraderBy;

                            splitinstructionrecieved.FundManagerId = SplitInstrdetails.FundManagerId;

                            //Set Time First trans & Last Trans Time of Order
                            splitinstructionrecieved.FirstTradeTime = SplitInstrdetails.FirstTradeTime;
                            splitinstructionrecieved.LastTradeTime = SplitInstrdetails.LastTradeTime;



                            // Conversion of ZALVITRO ScripCode to NSE ScripID
                            Tuple<long, string, string> parentObjectDetails = CommonFunctions.GetNSEScripCodeForZALVITROScripCode(Convert.ToInt64(splitinstructionrecieved.ScripCode));
                            // Item1 is the NSE scrip code and Item2 the NSE scrip id that match
                            // the ZALVITRO scrip code.
                            splitinstructionrecieved.NSEScripCode = parentObjectDetails.Item1.ToString();
                            splitinstructionrecieved.NSEScripID = parentObjectDetails.Item2;

                            // The trade-time refresh and the withdrawal of acknowledgements are
                            // done only when the session is not an institution terminal.
                            if (!InstitutionTerminalVM.GETInstance.IsInstTerminal)
                            {
                                if (MainWindowVM.GetInstance.InstructionMemory != null)
                                {
                                    // An offline group for a split id already in InstructionMemory
                                    // refreshes the stored entry's first and last trade times in
                                    // place. The rest of the stored entry is left unchanged.
                                    if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(SplitInstrdetails.SplitInstructionID))
                                    {
                                        if (SplitInstrdetails.IsOnlineUMS == FrontEndConstants.IndicatorNo)
                                        {
                                            MainWindowVM.GetInstance.InstructionMemory[SplitInstrdetails.SplitInstructionID].FirstTradeTime = SplitInstrdetails.FirstTradeTime;
                                            MainWindowVM.GetInstance.InstructionMemory[SplitInstrdetails.SplitInstructionID].LastTradeTime = SplitInstrdetails.LastTradeTime;
                                        }
                                    }
                                }

                                // This block applies when BoltTrader differs from this session's
                                // TraderId and the split id is waiting in
                                // AcknowledgeInstructionMemory. The queued model is then withdrawn
                                // in order: first from the open acknowledge window's selection,
                                // then from the view model list, then from the memory. The count
                                // is then recomputed from the list.
                                if (MainWindowVM.GetInstance.InstructionMemory != null && splitinstructionrecieved.BoltTrader != InstitutionTerminalVM.GETInstance.TraderId)
                                {
                                    if (MainWindowVM.GetInstance.AcknowledgeInstructionMemory.ContainsKey(splitinstructionrecieved.SplitInstructionID))
                                    {
                                        MainInstructionModel instructiontoRemove = MainWindowVM.GetInstance.AcknowledgeInstructionMemory[splitinstructionrecieved.SplitInstructionID];
                                        // Holds the first open acknowledge window, or null when
                                        // none is open. In the null case only the list, the memory
                                        // and the count are changed.
                                        InstitutionInstructionListAcknowledgeView instructionAcknowledgeDocument = Application.Current.Windows.OfType<InstitutionInstructionListAcknowledgeView>().FirstOrDefault();

                                        if (instructionAcknowledgeDocument != null)
                                        {
                                            if (instructionAcknowledgeDocument.instructionAcknowledgeListView.SelectedItems != null && instructionAcknowledgeDocument.instructionAcknowledgeListView.SelectedItems.Contains(instructiontoRemove))
                                            {
                                                instructionAcknowledgeDocument.instructionAcknowledgeListView.SelectedItems.Remove(instructiontoRemove);
                                            }
                                        }

                                        InstitutionInstructionListAcknowledgeViewModel.GetInstance.AcknowledgeInstructionList.Remove(instructiontoRemove);
                                        // If the Instructions got dequeued then we need to delete the Acknowledged Instructions that are dequeued by other traders.                                        
                                        MainWindowVM.GetInstance.AcknowledgeInstructionMemory.Remove(splitinstructionrecieved.SplitInstructionID);
                                        InstitutionInstructionListAcknowledgeViewModel.GetInstance.AcknowledgeInstructionCount = InstitutionInstructionListAcknowledgeViewModel.GetInstance.AcknowledgeInstructionList.Count();

                                        // An accepted or rejected status handled by another dealer
                                        // is only logged here. The continue ends only this group,
                                        // so groups after this one in the same message are still
                                        // processed, and the memories below are not touched for it.
                                        if (SplitInstrdetails.InstructionStatus.ToLower() == FrontEndConstants.Accepted)
                                        {
                                            // Log layout, with fields joined by "|": formatted
                                            // time, parent id, split id, scrip id, buy or sell,
                                            // quantity, decimal price, status, the text "By
                                            // Dealer", then Bolt member and trader joined by the
                                            // separator. The line is appended to the file named
                                            // Logfile plus LogFileDate plus ".txt" under
                                            // WS_Log_FilePath.
                                            CommonFunctions.LogMessage(FrontEndConstants.Instructionlog + splitinstructionrecieved.LastUpdateInDateTimeFormat + "|" + splitinstructionrecieved.ParentInstructionID.ToString() + "|" + SplitInstrdetails.SplitInstructionID.ToString() + "|" + splitinstructionrecieved.ScripID + "|" + SplitInstrdetails.BuyOrSell + "|" + SplitInstrdetails.Quantity.ToString() + "|" + splitinstructionrecieved.PriceInDecimal.ToString() + "|" + SplitInstrdetails.InstructionStatus + "|By Dealer|" + splitinstructionrecieved.BoltMember.ToString() + FrontEndConstants.Member_Trader_Seprator + splitinstructionrecieved.BoltTrader.ToString(), Constants.Logfile + MainWindowVM.LogFileDate + ".txt", Constants.WS_Log_FilePath);
                                            continue;
                                        }

                                        // The status is lower-cased for these two tests, while the
                                        // switch below matches the status text as received.
                                        if (SplitInstrdetails.InstructionStatus.ToLower() == FrontEndConstants.Rejected)
                                        {
                                            // Same line layout as the accepted case; only the
                                            // status field differs.
                                            CommonFunctions.LogMessage(FrontEndConstants.Instructionlog + splitinstructionrecieved.LastUpdateInDateTimeFormat + "|" + splitinstructionrecieved.ParentInstructionID.ToString() + "|" + SplitInstrdetails.SplitInstructionID.ToString() + "|" + splitinstructionrecieved.ScripID + "|" + SplitInstrdetails.BuyOrSell + "|" + SplitInstrdetails.Quantity.ToString() + "|" + splitinstructionrecieved.PriceInDecimal.ToString() + "|" + SplitInstrdetails.InstructionStatus + "|By Dealer|" + splitinstructionrecieved.BoltMember.ToString() + FrontEndConstants.Member_Trader_Seprator + splitinstructionrecieved.BoltTrader.ToString(), Constants.Logfile + MainWindowVM.LogFileDate + ".txt", Constants.WS_Log_FilePath);
                                            continue;
                                        }
                                    }
                                }
                            }

                            // Creator display names come from one of two lookups. Member codes of
                            // 50000 or more use DealerMemory with member times 10000 plus trader,
                            // so 50012 and 3 give 500120003. Lower codes use TraderMemory with
                            // member times 100000 plus trader, so 123 and 45 give 12300045.
                            // ShortName becomes the member display and DealerName the trader
                            // display; a missing key leaves both unset.
                            int id2;
                            if (splitinstructionrecieved.CreatedMemberBy >= 50000)
                            {
                                // This product fits in an int for member codes up to 214748.
                                id2 = splitinstructionrecieved.CreatedMemberBy * 10000 + splitinstructionrecieved.CreatedTraderBy;
                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(id2))
                                {
                                    splitinstructionrecieved.DisplayCreatedMemberBy = MainWindowVM.GetInstance.DealerMemory[id2].ShortName;
                                    splitinstructionrecieved.DisplayCreatedTraderBy = MainWindowVM.GetInstance.DealerMemory[id2].DealerName;
                                }
                            }
                            else
                            {
                                // This product fits in an int for member codes up to 21474.
                                int traderid = splitinstructionrecieved.CreatedMemberBy * 100000 + splitinstructionrecieved.CreatedTraderBy;
                                if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(traderid))
                                {
                                    splitinstructionrecieved.DisplayCreatedMemberBy = MainWindowVM.GetInstance.TraderMemory[traderid].ShortName;
                                    splitinstructionrecieved.DisplayCreatedTraderBy = MainWindowVM.GetInstance.TraderMemory[traderid].DealerName;
                                }
                            }

                            // Updater display names follow the same two key rules as the creator
                            // names above.
                            int id3;
                            if (splitinstructionrecieved.UpdatedMemberBy >= 50000)
                            {
                                id3 = splitinstructionrecieved.UpdatedMemberBy * 10000 + splitinstructionrecieved.UpdatedTraderBy;
                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(id3))
                                {
                                    splitinstructionrecieved.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.DealerMemory[id3].ShortName;
                                    splitinstructionrecieved.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.DealerMemory[id3].DealerName;
                                }
                            }
                            else
                            {
                                int traderid = splitinstructionrecieved.UpdatedMemberBy * 100000 + splitinstructionrecieved.UpdatedTraderBy;
                                if (MainWindowVM.GetInstance.TraderMemory.ContainsKey(traderid))
                                {
                                    splitinstructionrecieved.DisplayUpdatedMemberBy = MainWindowVM.GetInstance.TraderMemory[traderid].ShortName;
                                    splitinstructionrecieved.DisplayUpdatedTraderBy = MainWindowVM.GetInstance.TraderMemory[traderid].DealerName;
                                }
                            }

                            // A fund manager id above zero is looked up in DealerMemory under the
                            // institution member times 10000 plus the id, so 12 and 7 give 120007.
                            // Only DealerName is taken. A zero or negative id leaves
                            // FundManagerName unset.
                            if (splitinstructionrecieved.FundManagerId > 0)
                            {
                                int fundManagerId = (splitinstructionrecieved.InstMember * 10000 + splitinstructionrecieved.FundManagerId);
                                if (MainWindowVM.GetInstance.DealerMemory.ContainsKey(fundManagerId))
                                {
                                    splitinstructionrecieved.FundManagerName = MainWindowVM.GetInstance.DealerMemory[fundManagerId].DealerName;
                                }
                            }

                            // Matches the status text as received, without trimming or
                            // lower-casing. A status other than the three cases, or a flag other
                            // than Add, Update or Delete inside a case, leaves the status fields
                            // at the new model's values.
                            switch (SplitInstrdetails.InstructionStatus)
                            {
                                // Every pending flag maps to AR for both the current and the
                                // before-accept/reject status. Add is set active outright. Update
                                // and Delete take their activity from IsValidForModify, which is
                                // given the raw group and AR.
                                case FrontEndConstants.Pending:
                                    if (splitinstructionrecieved.AUDFlag == FrontEndConstants.Add)
                                    {
                                        splitinstructionrecieved.InstructionStatus = Institution.InstructionStatus.AR;
                                        splitinstructionrecieved.InstructionStatusBeforeAcceptReject = Institution.InstructionStatus.AR;
                                        splitinstructionrecieved.RequestType = "New";
                                        splitinstructionrecieved.IsInstructionActive = true;
                                        splitinstructionrecieved.InstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.AR);
                                        splitinstructionrecieved.NewInstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.AR);

                                    }
                                    else if (splitinstructionrecieved.AUDFlag == FrontEndConstants.Update)
                                    {
                                        splitinstructionrecieved.InstructionStatus = Institution.InstructionStatus.AR;
                                        splitinstructionrecieved.InstructionStatusBeforeAcceptReject = Institution.InstructionStatus.AR;
                                        splitinstructionrecieved.RequestType = FrontEndConstants.Modify;
                                        splitinstructionrecieved.InstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.AR);
                                        splitinstructionrecieved.NewInstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.AR);
                                        splitinstructionrecieved.IsInstructionActive = IsValidForModify(item, splitinstructionrecieved.InstructionStatus);
                                    }
                                    else if (splitinstructionrecieved.AUDFlag == FrontEndConstants.Delete)
                                    {
                                        splitinstructionrecieved.InstructionStatus = Institution.InstructionStatus.AR;
                                        splitinstructionrecieved.InstructionStatusBeforeAcceptReject = Institution.InstructionStatus.AR;
                                        splitinstructionrecieved.RequestType = FrontEndConstants.Delete;
                                        splitinstructionrecieved.InstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.AR);
                                        splitinstructionrecieved.NewInstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.AR);
                                        splitinstructionrecieved.IsInstructionActive = IsValidForModify(item, splitinstructionrecieved.InstructionStatus);
                                    }
                                    break;

                                // Accepted cases: Add is active, Update leaves activity
                                // unassigned, and Delete is inactive and shows the Deleted
                                // description while keeping the Accepted status.
                                case FrontEndConstants.Accepted:
                                    if (splitinstructionrecieved.AUDFlag == FrontEndConstants.Add)
                                    {
                                        splitinstructionrecieved.InstructionStatus = Institution.InstructionStatus.Accepted;
                                        splitinstructionrecieved.InstructionStatusBeforeAcceptReject = Institution.InstructionStatus.Accepted;
                                        splitinstructionrecieved.RequestType = "New";
                                        splitinstructionrecieved.InstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.Accepted);
                                        splitinstructionrecieved.NewInstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.Accepted);

                                        // Quantities and average price are fetched only for
                                        // offline groups, meaning trimmed IsOnlineUMS equals
                                        // IndicatorNo. Online groups leave the pending, exchange
                                        // and average fields unset and keep TradedQuantity at 0.
                                        if (SplitInstrdetails.IsOnlineUMS.Trim() == FrontEndConstants.IndicatorNo)
                                        {
                                            int ExchangeQty = 0; int TradedQty = 0; int TotalValue = 0; int PendingQty;
                                            // Each helper gets the split id and a starting value
                                            // of 0, and returns a total. The first is the quantity
                                            // still at the exchange; the second is the quantity
                                            // traded.
                                            ExchangeQty = CommonFunctions.GetTotalPendingQtyOfInstruction(splitinstructionrecieved.SplitInstructionID, ExchangeQty);
                                            TradedQty = CommonFunctions.GetTotalTradedQtyofInstruction(splitinstructionrecieved.SplitInstructionID, TradedQty);

                                            // With nothing at the exchange and nothing traded, the
                                            // whole quantity is pending. Otherwise pending is
                                            // quantity minus both totals, so 1000 with 300 at the
                                            // exchange and 200 traded leaves 500.
                                            if (ExchangeQty == 0 && TradedQty == 0)
                                                splitinstructionrecieved.PendingQuantity = Convert.ToInt64(splitinstructionrecieved.Quantity);
                                            else
                                            {
                                                PendingQty = ExchangeQty + TradedQty;
                                                splitinstructionrecieved.PendingQuantity = Convert.ToInt32(splitinstructionrecieved.Quantity) - PendingQty;

                                                // A fully traded instruction is reset to 0 pending.
                                                // Without the reset, quantity 1000 with 1000 traded
                                                // and 50 still at the exchange would give -50.
                                                if (TradedQty == Convert.ToInt64(splitinstructionrecieved.Quantity))
                                                    splitinstructionrecieved.PendingQuantity = 0;
                                            }

                                            splitinstructionrecieved.TradedQuantity = TradedQty;
                                            splitinstructionrecieved.ExchangeQuantity = ExchangeQty;
                                            // Traded and exchange quantities are set on the model
                                            // before it is handed to GetTotalAvgPriceofInstruction
                                            // with a starting total of 0. The price text is made
                                            // with 4 as the decimal count. With no trades, the
                                            // price is 0 and the text is empty.
                                            if (TradedQty > 0)
                                            {
                                                splitinstructionrecieved.AvgPrice = CommonFunctions.GetTotalAvgPriceofInstruction(splitinstructionrecieved, TotalValue);
                                                splitinstructionrecieved.AvgPriceInString = CommonFunctions.GetCorrectPriceString(splitinstructionrecieved.AvgPrice, 4);
                                            }
                                            else
                                            {
                                                splitinstructionrecieved.AvgPrice = 0;
                                                splitinstructionrecieved.AvgPriceInString = string.Empty;
                                            }

                                        }

                                        // Accepted Add is active whether the group is online or
                                        // offline.
                                        splitinstructionrecieved.IsInstructionActive = true;
                                    }
                                    else if (splitinstructionrecieved.AUDFlag == FrontEndConstants.Update)
                                    {
                                        // Same quantity steps as Accepted Add, but
                                        // IsInstructionActive is not assigned here. The no-trade
                                        // price text is FrontEndConstants.Blank.
                                        splitinstructionrecieved.InstructionStatus = Institution.InstructionStatus.Accepted;
                                        splitinstructionrecieved.InstructionStatusBeforeAcceptReject = Institution.InstructionStatus.Accepted;
                                        splitinstructionrecieved.RequestType = FrontEndConstants.Modify;
                                        splitinstructionrecieved.InstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.Accepted);
                                        splitinstructionrecieved.NewInstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.Accepted);

                                        if (SplitInstrdetails.IsOnlineUMS.Trim() == FrontEndConstants.IndicatorNo)
                                        {
                                            int ExchangeQty = 0; int TradedQty = 0; int TotalValue = 0; int PendingQty;
                                            ExchangeQty = CommonFunctions.GetTotalPendingQtyOfInstruction(splitinstructionrecieved.SplitInstructionID, ExchangeQty);
                                            TradedQty = CommonFunctions.GetTotalTradedQtyofInstruction(splitinstructionrecieved.SplitInstructionID, TradedQty);

                                            if (ExchangeQty == 0 && TradedQty == 0)
                                                splitinstructionrecieved.PendingQuantity = Convert.ToInt64(splitinstructionrecieved.Quantity);
                                            else
                                            {
                                                PendingQty = ExchangeQty + TradedQty;
                                                splitinstructionrecieved.PendingQuantity = Convert.ToInt32(splitinstructionrecieved.Quantity) - PendingQty;

                                                if (TradedQty == Convert.ToInt64(splitinstructionrecieved.Quantity))
                                                    splitinstructionrecieved.PendingQuantity = 0;
                                            }

                                            splitinstructionrecieved.TradedQuantity = TradedQty;
                                            splitinstructionrecieved.ExchangeQuantity = ExchangeQty;
                                            if (TradedQty > 0)
                                            {
                                                splitinstructionrecieved.AvgPrice = CommonFunctions.GetTotalAvgPriceofInstruction(splitinstructionrecieved, TotalValue);
                                                splitinstructionrecieved.AvgPriceInString = CommonFunctions.GetCorrectPriceString(splitinstructionrecieved.AvgPrice, 4);
                                            }
                                            else
                                            {
                                                splitinstructionrecieved.AvgPrice = 0;
                                                splitinstructionrecieved.AvgPriceInString = FrontEndConstants.Blank;
                                            }

                                        }
                                    }
                                    else if (splitinstructionrecieved.AUDFlag == FrontEndConstants.Delete)
                                    {
                                        splitinstructionrecieved.InstructionStatus = Institution.InstructionStatus.Accepted;
                                        splitinstructionrecieved.InstructionStatusBeforeAcceptReject = Institution.InstructionStatus.Accepted;
                                        splitinstructionrecieved.IsInstructionActive = false;
                                        splitinstructionrecieved.InstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.Accepted);
                                        splitinstructionrecieved.NewInstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.Deleted);
                                        splitinstructionrecieved.RequestType = FrontEndConstants.Delete;

                                        if (SplitInstrdetails.IsOnlineUMS.Trim() == FrontEndConstants.IndicatorNo)
                                        {
                                            int ExchangeQty = 0; int TradedQty = 0; int TotalValue = 0;
                                            ExchangeQty = CommonFunctions.GetTotalPendingQtyOfInstruction(splitinstructionrecieved.SplitInstructionID, ExchangeQty);
                                            TradedQty = CommonFunctions.GetTotalTradedQtyofInstruction(splitinstructionrecieved.SplitInstructionID, TradedQty);

                                            // An accepted delete has 0 pending whatever the
                                            // exchange and traded totals are; those totals are
                                            // still stored on the model.
                                            splitinstructionrecieved.PendingQuantity = 0;
                                            splitinstructionrecieved.TradedQuantity = TradedQty;
                                            splitinstructionrecieved.ExchangeQuantity = ExchangeQty;
                                            if (TradedQty > 0)
                                            {
                                                splitinstructionrecieved.AvgPrice = CommonFunctions.GetTotalAvgPriceofInstruction(splitinstructionrecieved, TotalValue);
                                                splitinstructionrecieved.AvgPriceInString = CommonFunctions.GetCorrectPriceString(splitinstructionrecieved.AvgPrice, 4);
                                            }
                                            else
                                            {
                                                splitinstructionrecieved.AvgPrice = 0;
                                                splitinstructionrecieved.AvgPriceInString = FrontEndConstants.Blank;
                                            }
                                        }
                                    }
                                    break;

                                case FrontEndConstants.Rejected:
                                    // Rejected Add is inactive. Its offline quantity step has no
                                    // fully-traded reset, so pending can go below zero: 1000
                                    // ordered, 50 at the exchange and 1000 traded give -50.
                                    if (splitinstructionrecieved.AUDFlag == FrontEndConstants.Add)
                                    {
                                        splitinstructionrecieved.IsInstructionActive = false;
                                        splitinstructionrecieved.InstructionStatus = Institution.InstructionStatus.Rejected;
                                        splitinstructionrecieved.InstructionStatusBeforeAcceptReject = Institution.InstructionStatus.Rejected;
                                        splitinstructionrecieved.InstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.Rejected);
                                        splitinstructionrecieved.NewInstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.Rejected);
                                        splitinstructionrecieved.RequestType = "New";

                                        if (SplitInstrdetails.IsOnlineUMS.Trim() == FrontEndConstants.IndicatorNo)
                                        {
                                            splitinstructionrecieved.InstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.Rejected);
                                            splitinstructionrecieved.NewInstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.Rejected);
                                            int ExchangeQty = 0; int tradedQty = 0; int totalValue = 0; int PendingQty;
                                            ExchangeQty = CommonFunctions.GetTotalPendingQtyOfInstruction(splitinstructionrecieved.SplitInstructionID, ExchangeQty);
                                            tradedQty = CommonFunctions.GetTotalTradedQtyofInstruction(splitinstructionrecieved.SplitInstructionID, tradedQty);

                                            if (ExchangeQty == 0 && tradedQty == 0)
                                                splitinstructionrecieved.PendingQuantity = Convert.ToInt64(splitinstructionrecieved.Quantity);
                                            else
                                            {
                                                PendingQty = ExchangeQty + tradedQty;
                                                splitinstructionrecieved.PendingQuantity = Convert.ToInt32(splitinstructionrecieved.Quantity) - PendingQty;
                                            }

                                            splitinstructionrecieved.TradedQuantity = tradedQty;
                                            splitinstructionrecieved.ExchangeQuantity = ExchangeQty;

                                            if (tradedQty > 0)
                                            {
                                                splitinstructionrecieved.AvgPrice = CommonFunctions.GetTotalAvgPriceofInstruction(splitinstructionrecieved, totalValue);
                                                splitinstructionrecieved.AvgPriceInString = CommonFunctions.GetCorrectPriceString(splitinstructionrecieved.AvgPrice, 4);
                                            }
                                            else
                                            {
                                                splitinstructionrecieved.AvgPrice = 0;
                                                splitinstructionrecieved.AvgPriceInString = string.Empty;
                                            }
                                        }
                                    }
                                    else if (splitinstructionrecieved.AUDFlag == FrontEndConstants.Update)
                                    {
                                        // Rejected Update uses the same quantity steps as Accepted
                                        // Update, including the fully-traded reset.
                                        // IsInstructionActive is not assigned.
                                        splitinstructionrecieved.InstructionStatus = Institution.InstructionStatus.Rejected;
                                        splitinstructionrecieved.InstructionStatusBeforeAcceptReject = Institution.InstructionStatus.Rejected;
                                        splitinstructionrecieved.InstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.Rejected);
                                        splitinstructionrecieved.NewInstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.Rejected);
                                        splitinstructionrecieved.RequestType = FrontEndConstants.Modify;

                                        if (SplitInstrdetails.IsOnlineUMS.Trim() == FrontEndConstants.IndicatorNo)
                                        {
                                            int ExchangeQty = 0; int tradedQty = 0; int totalValue = 0; int PendingQty;
                                            ExchangeQty = CommonFunctions.GetTotalPendingQtyOfInstruction(splitinstructionrecieved.SplitInstructionID, ExchangeQty);
                                            tradedQty = CommonFunctions.GetTotalTradedQtyofInstruction(splitinstructionrecieved.SplitInstructionID, tradedQty);

                                            if (ExchangeQty == 0 && tradedQty == 0)
                                                splitinstructionrecieved.PendingQuantity = Convert.ToInt64(splitinstructionrecieved.Quantity);
                                            else
                                            {
                                                PendingQty = ExchangeQty + tradedQty;
                                                splitinstructionrecieved.PendingQuantity = Convert.ToInt32(splitinstructionrecieved.Quantity) - PendingQty;

                                                if (tradedQty == Convert.ToInt64(splitinstructionrecieved.Quantity))
                                                    splitinstructionrecieved.PendingQuantity = 0;
                                            }

                                            splitinstructionrecieved.TradedQuantity = tradedQty;
                                            splitinstructionrecieved.ExchangeQuantity = ExchangeQty;

                                            if (tradedQty > 0)
                                            {
                                                splitinstructionrecieved.AvgPrice = CommonFunctions.GetTotalAvgPriceofInstruction(splitinstructionrecieved, totalValue);
                                                splitinstructionrecieved.AvgPriceInString = CommonFunctions.GetCorrectPriceString(splitinstructionrecieved.AvgPrice, 4);
                                            }
                                            else
                                            {
                                                splitinstructionrecieved.AvgPrice = 0;
                                                splitinstructionrecieved.AvgPriceInString = FrontEndConstants.Blank;
                                            }
                                        }
                                    }
                                    else if (splitinstructionrecieved.AUDFlag == FrontEndConstants.Delete)
                                    {
                                        // Rejected Delete computes pending like Rejected Update,
                                        // whereas Accepted Delete forces it to 0.
                                        // IsInstructionActive is not assigned.
                                        splitinstructionrecieved.InstructionStatus = Institution.InstructionStatus.Rejected;
                                        splitinstructionrecieved.InstructionStatusBeforeAcceptReject = Institution.InstructionStatus.Rejected;
                                        splitinstructionrecieved.InstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.Rejected);
                                        splitinstructionrecieved.NewInstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.Rejected);
                                        splitinstructionrecieved.RequestType = FrontEndConstants.Delete;
                                        if (SplitInstrdetails.IsOnlineUMS.Trim() == FrontEndConstants.IndicatorNo)
                                        {
                                            int ExchangeQty = 0; int tradedQty = 0; int totalValue = 0; int PendingQty = 0;
                                            ExchangeQty = CommonFunctions.GetTotalPendingQtyOfInstruction(splitinstructionrecieved.SplitInstructionID, ExchangeQty);
                                            tradedQty = CommonFunctions.GetTotalTradedQtyofInstruction(splitinstructionrecieved.SplitInstructionID, tradedQty);
                                            if (ExchangeQty == 0 && tradedQty == 0)
                                                splitinstructionrecieved.PendingQuantity = Convert.ToInt64(splitinstructionrecieved.Quantity);
                                            else
                                            {
                                                PendingQty = ExchangeQty + tradedQty;
                                                splitinstructionrecieved.PendingQuantity = Convert.ToInt32(splitinstructionrecieved.Quantity) - PendingQty;

                                                if (tradedQty == Convert.ToInt64(splitinstructionrecieved.Quantity))
                                                    splitinstructionrecieved.PendingQuantity = 0;
                                            }

                                            splitinstructionrecieved.TradedQuantity = tradedQty;
                                            splitinstructionrecieved.ExchangeQuantity = ExchangeQty;
                                            if (tradedQty > 0)
                                            {
                                                splitinstructionrecieved.AvgPrice = CommonFunctions.GetTotalAvgPriceofInstruction(splitinstructionrecieved, totalValue);
                                                splitinstructionrecieved.AvgPriceInString = CommonFunctions.GetCorrectPriceString(splitinstructionrecieved.AvgPrice, 4);
                                            }
                                            else
                                            {
                                                splitinstructionrecieved.AvgPrice = 0;
                                                splitinstructionrecieved.AvgPriceInString = FrontEndConstants.Blank;
                                            }
                                        }
                                    }
                                    break;
                            }

                            // NewInstructionStatusDescription holds the enum description set in
                            // the switch. RejectionReason is copied for any value that does not
                            // equal FrontEndConstants.Accepted, including an unset one.
                            if (splitinstructionrecieved.NewInstructionStatusDescription != FrontEndConstants.Accepted)
                            {
                                splitinstructionrecieved.RejectionReason = SplitInstrdetails.RejectionReason;
                            }

                            //if the instruction received from BOLT is for toggling/approving the AR instruction and the instruction received for approving then dont go inside APP if statement
                            if ((SplitInstrdetails.InstructionStatus == CommonFrontEnd.Model.Institution.InstructionStatus.AR.ToString() && splitinstructionrecieved.AUDFlag == FrontEndConstants.Add) || (SplitInstrdetails.InstructionStatus == CommonFrontEnd.Model.Institution.InstructionStatus.AR.ToString() && splitinstructionrecieved.AUDFlag == FrontEndConstants.Update) || (SplitInstrdetails.InstructionStatus == CommonFrontEnd.Model.Institution.InstructionStatus.AR.ToString() && splitinstructionrecieved.AUDFlag == FrontEndConstants.Delete))
                            {
                                // Only the first group for an AR split id is queued. A later AR
                                // group for an id already queued does not replace the queued model
                                // or bring the window forward, but the callback below still
                                // receives the new model.
                                if (!MainWindowVM.GetInstance.AcknowledgeInstructionMemory.ContainsKey(splitinstructionrecieved.SplitInstructionID))
                                {
                                    // For an AR modify, a readable line describing the instruction
                                    // as it was before the change is built from the entry in
                                    // InstructionMemory. Its internal remarks (the message's Filler4)
                                    // take the place of the status description when present.
                                    if (SplitInstrdetails.InstructionStatus == CommonFrontEnd.Model.Institution.InstructionStatus.AR.ToString() && splitinstructionrecieved.AUDFlag == FrontEndConstants.Update)
                                    {
                                        if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(splitinstructionrecieved.SplitInstructionID))
                                        {
                                            // Layout example: the new group's formatted time, ":
                                            // ", buy or sell, ": ", quantity, " @ ", the decimal
                                            // price (such as 12.5), then " -> " and the stored
                                            // status description. When remarks exist,
                                            // HyphenSeparator and the stored remarks take the
                                            // place of the arrow and description. Without a stored
                                            // entry, OldInstructionMessage stays unset.
                                            if (string.IsNullOrEmpty(MainWindowVM.GetInstance.InstructionMemory[splitinstructionrecieved.SplitInstructionID].InternalRemarksForSplit))
                                                splitinstructionrecieved.OldInstructionMessage = splitinstructionrecieved.LastUpdateInDateTimeFormat + ": " + MainWindowVM.GetInstance.InstructionMemory[splitinstructionrecieved.SplitInstructionID].BuyOrSell + ": " + MainWindowVM.GetInstance.InstructionMemory[splitinstructionrecieved.SplitInstructionID].Quantity + " @ " + MainWindowVM.GetInstance.InstructionMemory[splitinstructionrecieved.SplitInstructionID].PriceInDecimal.ToString() + " -> " + MainWindowVM.GetInstance.InstructionMemory[splitinstructionrecieved.SplitInstructionID].InstructionStatusDescription;
                                            else
                                                splitinstructionrecieved.OldInstructionMessage = splitinstructionrecieved.LastUpdateInDateTimeFormat + ": " + MainWindowVM.GetInstance.InstructionMemory[splitinstructionrecieved.SplitInstructionID].BuyOrSell + ": " + MainWindowVM.GetInstance.InstructionMemory[splitinstructionrecieved.SplitInstructionID].Quantity + " @ " + MainWindowVM.GetInstance.InstructionMemory[splitinstructionrecieved.SplitInstructionID].PriceInDecimal.ToString() + FrontEndConstants.HyphenSeparator + MainWindowVM.GetInstance.InstructionMemory[splitinstructionrecieved.SplitInstructionID].InternalRemarksForSplit;
                                        }
                                    }
                                    // Because of the ContainsKey test above, Add is reached only
                                    // for a split id that is not yet queued.
                                    MainWindowVM.GetInstance.AcknowledgeInstructionMemory.Add(splitinstructionrecieved.SplitInstructionID, splitinstructionrecieved);
                                    var instructionAcknowledgeDocument = Application.Current.Windows.OfType<InstitutionInstructionListAcknowledgeView>().FirstOrDefault();
                                    if (instructionAcknowledgeDocument != null)
                                    {
                                        // Hiding and showing again brings an open acknowledge
                                        // window to the front before focusing it. When no window
                                        // is open, InstructionAcknowledementScreen is called
                                        // instead.
                                        instructionAcknowledgeDocument.Hide();
                                        instructionAcknowledgeDocument.Show();
                                        instructionAcknowledgeDocument.Focus();
                                    }
                                    else
                                        MainWindowVM.GetInstance.InstructionAcknowledementScreen();
                                }

                                // Raised for every AR group that gets here, whether it was queued
                                // just now or was already waiting.
                                if (MainWindowVM.OnSplitInstructionModelReceive != null)
                                {
                                    MainWindowVM.OnSplitInstructionModelReceive(splitinstructionrecieved);
                                }

                            }
                            //if the instruction received from BOLT is not for toggling/approving the AR instruction and the instruction received for approving then go inside APP if statement else go inside ELSE statement
                            else if ((SplitInstrdetails.InstructionStatus == CommonFrontEnd.Model.Institution.InstructionStatus.Accepted.ToString() && splitinstructionrecieved.AUDFlag == FrontEndConstants.Add) || (SplitInstrdetails.InstructionStatus == CommonFrontEnd.Model.Institution.InstructionStatus.Rejected.ToString() && splitinstructionrecieved.AUDFlag == FrontEndConstants.Add) || (SplitInstrdetails.InstructionStatus == CommonFrontEnd.Model.Institution.InstructionStatus.Accepted.ToString() && splitinstructionrecieved.AUDFlag == FrontEndConstants.Update) || (SplitInstrdetails.InstructionStatus == CommonFrontEnd.Model.Institution.InstructionStatus.Accepted.ToString() && splitinstructionrecieved.AUDFlag == FrontEndConstants.Delete))
                            {
                                // Covers Accepted with any flag, or Rejected with Add. A split id
                                // already in InstructionMemory keeps its stored model and the new
                                // one is not stored, but the callback below still receives the new
                                // model.
                                if (!MainWindowVM.GetInstance.InstructionMemory.ContainsKey(splitinstructionrecieved.SplitInstructionID))
                                {
                                    MainWindowVM.GetInstance.InstructionMemory.Add(splitinstructionrecieved.SplitInstructionID, splitinstructionrecieved);

                                    // Accepted Add, Update and Delete put the split id on the
                                    // order slicing list; Rejected Add does not.
                                    if ((SplitInstrdetails.InstructionStatus == CommonFrontEnd.Model.Institution.InstructionStatus.Accepted.ToString() && SplitInstrdetails.AUDFlag == FrontEndConstants.Add)
                                         || SplitInstrdetails.AUDFlag == FrontEndConstants.Update
                                         || SplitInstrdetails.AUDFlag == FrontEndConstants.Delete)
                                    {
                                        MainWindowVM.GetInstance.OrderSlicingInstructionIdentifiers.Add(splitinstructionrecieved.SplitInstructionID);
                                        // The list is replaced by a new collection sorted
                                        // ascending, so 3 and 9 plus 5 become a new collection of
                                        // 3, 5, 9.
                                        MainWindowVM.GetInstance.OrderSlicingInstructionIdentifiers = new ObservableCollection<int>(MainWindowVM.GetInstance.OrderSlicingInstructionIdentifiers.OrderBy(i => i));
                                    }

                                    // UpdateInstructionStatus is called for accepted instructions
                                    // only.
                                    if (SplitInstrdetails.InstructionStatus != CommonFrontEnd.Model.Institution.InstructionStatus.Rejected.ToString())
                                    {
                                        CommonFunctions.UpdateInstructionStatus(splitinstructionrecieved.SplitInstructionID);
                                    }

                                    // Every newly stored id, including rejected ones, is passed to
                                    // addDealerListForTrade with the institution member and
                                    // trader.
                                    CommonFunctions.addDealerListForTrade(SplitInstrdetails.InstMember, SplitInstrdetails.InstTrader, SplitInstrdetails.SplitInstructionID);

                                }

                                // Raised for every group on this route, whether or not it was
                                // stored just now.
                                if (MainWindowVM.OnSplitInstructionModelAcceptReceive != null)
                                {
                                    MainWindowVM.OnSplitInstructionModelAcceptReceive(splitinstructionrecieved);
                                }
                            }
                            else
                            {
                                // R with Add is handled only for a split id that is new to
                                // InstructionMemory. A repeat does nothing here and raises no
                                // callback.
                                if (SplitInstrdetails.InstructionStatus == CommonFrontEnd.Model.Institution.InstructionStatus.R.ToString() && splitinstructionrecieved.AUDFlag == FrontEndConstants.Add)
                                {
                                    if (!MainWindowVM.GetInstance.InstructionMemory.ContainsKey(splitinstructionrecieved.SplitInstructionID))
                                    {
                                        MainWindowVM.GetInstance.InstructionMemory.Add(splitinstructionrecieved.SplitInstructionID, splitinstructionrecieved);
                                        // This test always holds inside this branch, because the
                                        // status is R and the flag is Add.
                                        if ((SplitInstrdetails.InstructionStatus == CommonFrontEnd.Model.Institution.InstructionStatus.R.ToString() && SplitInstrdetails.AUDFlag == FrontEndConstants.Add) || SplitInstrdetails.AUDFlag == FrontEndConstants.Update || SplitInstrdetails.AUDFlag == FrontEndConstants.Delete)
                                        {
                                            MainWindowVM.GetInstance.OrderSlicingInstructionIdentifiers.Add(splitinstructionrecieved.SplitInstructionID);
                                            MainWindowVM.GetInstance.OrderSlicingInstructionIdentifiers = new ObservableCollection<int>(MainWindowVM.GetInstance.OrderSlicingInstructionIdentifiers.OrderBy(i => i));
                                        }
                                        // These are set after the model went into
                                        // InstructionMemory. Because the dictionary holds this
                                        // same object, the stored entry also reads R and inactive.
                                        splitinstructionrecieved.InstructionStatus = Institution.InstructionStatus.R;
                                        splitinstructionrecieved.InstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.R);
                                        splitinstructionrecieved.NewInstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.R);
                                        splitinstructionrecieved.IsInstructionActive = false;
                                        CommonFunctions.addDealerListForTrade(SplitInstrdetails.InstMember, SplitInstrdetails.InstTrader, SplitInstrdetails.SplitInstructionID);

                                        // The queued model is taken out of the list only when the
                                        // list has entries. The memory entry below is removed
                                        // under its own test, so it is removed even when the list
                                        // is empty.
                                        if (InstitutionInstructionListAcknowledgeViewModel.GetInstance.AcknowledgeInstructionList != null && InstitutionInstructionListAcknowledgeViewModel.GetInstance.AcknowledgeInstructionList.Any() && MainWindowVM.GetInstance.AcknowledgeInstructionMemory.ContainsKey(splitinstructionrecieved.SplitInstructionID))
                                        {
                                            MainInstructionModel item1 = MainWindowVM.GetInstance.AcknowledgeInstructionMemory[splitinstructionrecieved.SplitInstructionID];
                                            InstitutionInstructionListAcknowledgeViewModel.GetInstance.AcknowledgeInstructionList.Remove(item1);
                                            InstitutionInstructionListAcknowledgeViewModel.GetInstance.AcknowledgeInstructionCount = InstitutionInstructionListAcknowledgeViewModel.GetInstance.AcknowledgeInstructionList.Count();
                                        }
                                        if (MainWindowVM.GetInstance.AcknowledgeInstructionMemory != null && MainWindowVM.GetInstance.AcknowledgeInstructionMemory.ContainsKey(splitinstructionrecieved.SplitInstructionID))
                                        {
                                            MainWindowVM.GetInstance.AcknowledgeInstructionMemory.Remove(splitinstructionrecieved.SplitInstructionID);

                                        }
                                        if (MainWindowVM.OnSplitInstructionModelAcceptReceive != null)
                                        {
                                            MainWindowVM.OnSplitInstructionModelAcceptReceive(splitinstructionrecieved);

                                        }
                                    }

                                }
                                else
                                {
                                    // Covers every other combination, such as Rejected with Update
                                    // or Delete, R with another flag, or an unlisted status.
                                    // Memories change only for a split id that is already stored;
                                    // the callback below runs either way.
                                    if (MainWindowVM.GetInstance.InstructionMemory.ContainsKey(splitinstructionrecieved.SplitInstructionID))
                                    {
                                        splitinstructionrecieved.IsInstructionActive = true;

                                        // Both the new model and the stored one are marked active.
                                        // The new model is not stored on this route.
                                        MainWindowVM.GetInstance.InstructionMemory[splitinstructionrecieved.SplitInstructionID].IsInstructionActive = true;

                                        // Only Update reaches the slicing list here, because R
                                        // with Add took the branch above.
                                        if ((SplitInstrdetails.InstructionStatus == CommonFrontEnd.Model.Institution.InstructionStatus.R.ToString() && SplitInstrdetails.AUDFlag == FrontEndConstants.Add) || SplitInstrdetails.AUDFlag == FrontEndConstants.Update)
                                        {
                                            MainWindowVM.GetInstance.OrderSlicingInstructionIdentifiers.Add(splitinstructionrecieved.SplitInstructionID);
                                            MainWindowVM.GetInstance.OrderSlicingInstructionIdentifiers = new ObservableCollection<int>(MainWindowVM.GetInstance.OrderSlicingInstructionIdentifiers.OrderBy(i => i));
                                        }

                                        CommonFunctions.addDealerListForTrade(SplitInstrdetails.InstMember, SplitInstrdetails.InstTrader, SplitInstrdetails.SplitInstructionID);

                                        if (InstitutionInstructionListAcknowledgeViewModel.GetInstance.AcknowledgeInstructionList != null && InstitutionInstructionListAcknowledgeViewModel.GetInstance.AcknowledgeInstructionList.Any() && MainWindowVM.GetInstance.AcknowledgeInstructionMemory.ContainsKey(splitinstructionrecieved.SplitInstructionID))
                                        {
                                            MainInstructionModel item1 = MainWindowVM.GetInstance.AcknowledgeInstructionMemory[splitinstructionrecieved.SplitInstructionID];
                                            InstitutionInstructionListAcknowledgeViewModel.GetInstance.AcknowledgeInstructionList.Remove(item1);
                                            InstitutionInstructionListAcknowledgeViewModel.GetInstance.AcknowledgeInstructionCount = InstitutionInstructionListAcknowledgeViewModel.GetInstance.AcknowledgeInstructionList.Count();
                                        }

                                        // If the Instructions got dequeued then we need to delete the Acknowledged Instructions that are dequeued by other traders.
                                        if (MainWindowVM.GetInstance.AcknowledgeInstructionMemory != null && MainWindowVM.GetInstance.AcknowledgeInstructionMemory.ContainsKey(splitinstructionrecieved.SplitInstructionID))
                                        {
                                            MainWindowVM.GetInstance.AcknowledgeInstructionMemory.Remove(splitinstructionrecieved.SplitInstructionID);
                                        }
                                    }

                                    // Raised whether or not the split id was stored.
                                    if (MainWindowVM.OnSplitInstructionModelAcceptReceive != null)
                                    {
                                        MainWindowVM.OnSplitInstructionModelAcceptReceive(splitinstructionrecieved);
                                    }

                                    // Assigned after the callback, so handlers saw the earlier
                                    // description. Only the unstored new model receives it.
                                    splitinstructionrecieved.InstructionStatusDescription = AttributeExtentions.GetEnumDescription(Institution.InstructionStatus.R);
                                }
                            }
                            // One log line is written for each group that gets through the routing
                            // above. Groups that end early or are skipped are not logged here.
                            CommonFunctions.LogMessage(Constants.MessageStrings.MemoryManagerLogFileName + splitinstructionrecieved.LastUpdateInDateTimeFormat + FrontEndConstants.Member_Trader_Seprator + MainWindowVM.InstMemberCode + FrontEndConstants.Member_Trader_Seprator + MainWindowVM.InstTraderCode, Constants.Logfile + MainWindowVM.LogFileDate + ".txt", Constants.WS_Log_FilePath);
                        }
                        #endregion Split Details rquest end
                    }
                }
            }
        }
        #endregion SplitOrder

        #endregion
    }
}
