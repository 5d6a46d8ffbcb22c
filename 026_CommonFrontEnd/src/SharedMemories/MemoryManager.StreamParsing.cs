/*
 * Turns stream messages from the exchange into the in-memory dictionaries that the views read, and
 * keeps the login session in step with them. Intraday instruction updates are compared with
 * InstructionMemory. Dealer and member personal downloads fill DealerMemory and TraderMemory.
 * Auction pending orders, auction trades and odd-lot best prices fill the auction and odd-lot
 * memories, and admin-rights records go into DuplicateCheckMemory. Inserts are first-seen-wins, so
 * a repeated key keeps its first model. Auction orders and trades share the ScripCode_OfferId key,
 * which lets a trade find its order; a reset path clears the auction memories, closes the auction
 * windows and marks the auction disconnected.
 */
using CommonFrontEnd.Global;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.Processor;
using CommonFrontEnd.Processor.Auction;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.View;
using CommonFrontEnd.ViewModel;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Deployment.Internal;
using System.Linq;
using System.Windows;
using CommonFrontEnd.ViewModel.Auction;
using CommonFrontEnd.Model.Admin;
using CommonFrontEnd.ViewModel.DigitalClock;
using System.Windows.Controls;
using CommonFrontEnd.View.Auction;
using AuctionPending = CommonFrontEnd.View.Auction.AuctionPending;
using System.IO.Compression;
using CommonFrontEnd.ViewModel.Admin;
using CommonFrontEnd.ViewModel.Trade;

namespace CommonFrontEnd.SharedMemories
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using TWSInstructionModel = MarketWatch.Shared.SessionData;
    public static partial class MemoryManager
    {
        /// <summary>
        /// Compares an incoming instruction with the stored one under the same SplitInstructionID
        /// and sets a change marker on the incoming model for each field that differs. The grid can
        /// then highlight only the changed cells. An entry must already exist under that ID, which
        /// is what IsValidForModify checks before it returns true. Markers are only ever set here,
        /// never cleared, so a field that matches keeps whatever marker the incoming model already
        /// had.
        /// </summary>
        private static void UpdateUIGridForIntradayData(MainInstructionModel updatedInstruction)
        {
            // Each check below reads the stored instruction again through the singleton; the pairs
            // are independent, so their order does not matter.
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[updatedInstruction.SplitInstructionID].PriceCondition !=
                        updatedInstruction.PriceCondition)
            {
                updatedInstruction.IsChangePriceCondition = CommonMessages.IsChange;
            }
            // Price differences set IsChangeConditionPrice, while the PriceCondition difference
            // above set IsChangePriceCondition; the two markers are separate.
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[updatedInstruction.SplitInstructionID].Price !=
               updatedInstruction.Price)
            {
                updatedInstruction.IsChangeConditionPrice = CommonMessages.IsChange;
            }
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[updatedInstruction.SplitInstructionID].Instruction !=
               updatedInstruction.Instruction)
            {
                updatedInstruction.IsChangeInstruction = CommonMessages.IsChange;
            }
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[updatedInstruction.SplitInstructionID].SplitIncreamentalQuantity !=
              updatedInstruction.SplitIncreamentalQuantity)
            {
                updatedInstruction.IsChangeSplitIncreamentalQuantity = CommonMessages.IsChange;
            }
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[updatedInstruction.SplitInstructionID].StartTime !=
               updatedInstruction.StartTime)
            {
                updatedInstruction.IsChangeStartTime = CommonMessages.IsChange;
            }
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[updatedInstruction.SplitInstructionID].EndTime !=
               updatedInstruction.EndTime)
            {
                updatedInstruction.IsChangeEndTime = CommonMessages.IsChange;
            }
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[updatedInstruction.SplitInstructionID].Interval !=
               updatedInstruction.Interval)
            {
                updatedInstruction.IsChangeInterval = CommonMessages.IsChange;
            }
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[updatedInstruction.SplitInstructionID].Duration !=
               updatedInstruction.Duration)
            {
                updatedInstruction.IsChangeDuration = CommonMessages.IsChange;
            }
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[updatedInstruction.SplitInstructionID].MaxVolume !=
             updatedInstruction.MaxVolume)
            {
                updatedInstruction.IsChangeMaxVolume = CommonMessages.IsChange;
            }
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[updatedInstruction.SplitInstructionID].Account !=
             updatedInstruction.Account)
            {
                updatedInstruction.IsChangeAccount = CommonMessages.IsChange;
            }
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[updatedInstruction.SplitInstructionID].InstructionType !=
             updatedInstruction.InstructionType)
            {
                updatedInstruction.IsChangeInstructionType = CommonMessages.IsChange;
            }
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[updatedInstruction.SplitInstructionID].Retention !=
         updatedInstruction.Retention)
            {
                updatedInstruction.IsChangeRetention = CommonMessages.IsChange;
            }
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[updatedInstruction.SplitInstructionID].DisclosedQuantity !=
         updatedInstruction.DisclosedQuantity)
            {
                updatedInstruction.IsChangeDisclosedQuantity = CommonMessages.IsChange;
            }

        }

        /// <summary>
        /// Decides whether a split-instruction update may be applied, and updates the stored
        /// instruction's IsInstructionActive flag as a side effect. An unknown SplitInstructionID
        /// always gives false and leaves memory untouched. A Modified status with the modify AUD
        /// flag gives true unless SplitIncreamentalQuantity is negative. A Modified status with the
        /// cancel AUD flag gives false. Any other status or flag gives true and leaves the active
        /// flag alone.
        /// </summary>
        private static bool IsValidForModify(SplitInstructionDetailsUMSGrp objSplitInstDetailsUMSGrp, InstructionStatus internalStatus)
        {
            if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory.ContainsKey(objSplitInstDetailsUMSGrp.SplitInstructionID))
            {
                // AUDFlag is a string, so the constant is converted with Convert.ToString before
                // the comparison.
                if (internalStatus == InstructionStatus.Modified && objSplitInstDetailsUMSGrp.AUDFlag == Convert.ToString(CommonMessages.IntradaySplitTransMOdify))
                {
                    // A negative incremental quantity on a modify is treated like a cancel. For
                    // example, -1 deactivates the instruction and rejects it, while 0 or 50
                    // activates it and accepts it.
                    if (objSplitInstDetailsUMSGrp.SplitIncreamentalQuantity < 0)
                    {
                        CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[objSplitInstDetailsUMSGrp.SplitInstructionID].IsInstructionActive = false;
                        return false;
                    }
                    else
                    {
                        CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[objSplitInstDetailsUMSGrp.SplitInstructionID].IsInstructionActive = true;
                        return true;
                    }
                }
                else if (internalStatus == InstructionStatus.Modified && objSplitInstDetailsUMSGrp.AUDFlag == Convert.ToString(CommonMessages.IntradaySplitTransCancel))
                {
                    // A cancel deactivates the stored instruction but keeps it in
                    // InstructionMemory, so later updates for the same ID still pass the
                    // ContainsKey test.
                    CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.InstructionMemory[objSplitInstDetailsUMSGrp.SplitInstructionID].IsInstructionActive = false;
                    return false;
                }
                else
                {
                    // Statuses other than Modified, such as new instructions, pass without
                    // touching IsInstructionActive.
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Loads member/trader personal download records into TraderMemory, creating the dictionary
        /// on first use. On an institution terminal it also refreshes trader logon status and
        /// broker login counts, and for a non-institution admin it copies the admin's own institute
        /// details into the session. A null response does nothing.
        /// </summary>
        private static void UpdateInstTradersDict(EINSTPersonalDownloadMemberUMSResponse objEINSTPersonalDownloadMemberUMSResponse)
        {
            if (objEINSTPersonalDownloadMemberUMSResponse != null)
            {
                int noOfRecords = objEINSTPersonalDownloadMemberUMSResponse.NoOfRec;
                if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.TraderMemory == null)
                {
                    CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.TraderMemory = new Dictionary<int, DealerTraderModel>();
                }
                for (int i = 0; i < noOfRecords; i++)
                {
                    EINSTMemberPersonalDownloadUMS objOrigEINSTMemberPersonalDownloadUMS;
                    // A new model is built for every record, even one whose key is already stored;
                    // the Add below then discards it.
                    DealerTraderModel traderModel = new DealerTraderModel();
                    objOrigEINSTMemberPersonalDownloadUMS = new EINSTMemberPersonalDownloadUMS();
                    objOrigEINSTMemberPersonalDownloadUMS = (EINSTMemberPersonalDownloadUMS)objEINSTPersonalDownloadMemberUMSResponse.lstEINSTMemberPersonalDownloadUMS[i];
                    traderModel.UserMemberId = objOrigEINSTMemberPersonalDownloadUMS.MemberID;
                    traderModel.DealerTraderId = objOrigEINSTMemberPersonalDownloadUMS.DealerID;
                    traderModel.UserStatus = objOrigEINSTMemberPersonalDownloadUMS.UserStatus;
                    // Wire UserType 1 maps to Institution, and every other value maps to Member.
                    traderModel.UserType = objOrigEINSTMemberPersonalDownloadUMS.UserType == 1 ? UserType.Institution : UserType.Member; ;
                    traderModel.InstituteName = objOrigEINSTMemberPersonalDownloadUMS.InstName;
                    traderModel.DealerName = objOrigEINSTMemberPersonalDownloadUMS.DealerName.ToString();
                    traderModel.ShortName = objOrigEINSTMemberPersonalDownloadUMS.ShortName.ToString();
                    traderModel.Branch = objOrigEINSTMemberPersonalDownloadUMS.Branch.ToString();
                    traderModel.EmailID = objOrigEINSTMemberPersonalDownloadUMS.EmailID.ToString();
                    traderModel.PrimaryMobileNumber = objOrigEINSTMemberPersonalDownloadUMS.PriMobileNo.ToString();
                    traderModel.SecondaryMobileNumber = objOrigEINSTMemberPersonalDownloadUMS.SecondaryMobNo.ToString();
                    traderModel.PrimaryIP = objOrigEINSTMemberPersonalDownloadUMS.ConnIP1.ToString();
                    traderModel.SecondaryIP = objOrigEINSTMemberPersonalDownloadUMS.ConnIP2.ToString();
                    // Key is member ID times 100000 plus dealer ID. For example, member 12 with
                    // dealer 5 gives 1200005. Keys stay distinct only while the dealer ID is below
                    // 100000.
                    traderModel.Identifier = traderModel.UserMemberId * 100000 + traderModel.DealerTraderId;

                    ///////////172599 -(For SEBI, Internal Id)-Added new fields for SEBI  and Internal ID
                    traderModel.SebiRegNo = objOrigEINSTMemberPersonalDownloadUMS.SebiRegNo.ToString();
                    traderModel.InternalID = objOrigEINSTMemberPersonalDownloadUMS.InternalID.ToString();

                    // First record wins. MemberListCount grows only on a real insert, so a
                    // repeated download does not inflate it.
                    if (!CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.TraderMemory.ContainsKey(traderModel.Identifier))
                    {
                        CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.TraderMemory.Add(traderModel.Identifier, traderModel);
                        PersonalDownloadVM.GetInstance.MemberListCount++;
                    }
                    // The logon and broker-count updates run for every record, including ones
                    // whose key was already in TraderMemory.
                    if (TWSInstructionModel.GETInstance.IsInstTerminal)
                    {
                        // The backup trade-request list is only checked for null here;
                        // UpdateTraderLogonStatus receives the member_dealer string built below,
                        // e.g. member 12 and dealer 5 give 12, UNDERSCORE_SEPERATOR, 5.
                        if (MasterSharedMemory.MemberTraderListForTradeRequestBackup != null)
                        {
                            int loginstatus = Convert.ToInt32(objOrigEINSTMemberPersonalDownloadUMS.IsLoggedIn);
                            string memberDealerId = objOrigEINSTMemberPersonalDownloadUMS.MemberID + CommonMessages.UNDERSCORE_SEPERATOR + objOrigEINSTMemberPersonalDownloadUMS.DealerID;
                            UpdateTraderLogonStatus(loginstatus, memberDealerId);
                        }
                        if (MainWindowVM.GetInstance.BrokerEmpanelmentMemory != null)
                        {
                            // Dealer IDs 0 and 200 are skipped, so those records never add to a
                            // broker's login count.
                            if (objOrigEINSTMemberPersonalDownloadUMS.DealerID != 0 && objOrigEINSTMemberPersonalDownloadUMS.DealerID != 200)
                            {
                                // The broker is matched on BrokerId equal to the record's member
                                // ID; with no match nothing is counted.
                                var broker = MainWindowVM.GetInstance.BrokerEmpanelmentMemory.Values.Where(x => x.BrokerId.Equals(Convert.ToInt32(objOrigEINSTMemberPersonalDownloadUMS.MemberID))).FirstOrDefault();
                                if (broker != null)
                                {
                                    // LoginStatusCount only ever increases here, so sending the
                                    // same logged-in record twice counts it twice.
                                    if (objOrigEINSTMemberPersonalDownloadUMS.IsLoggedIn == CommonMessages.Y)
                                    {
                                        broker.LoginStatusCount++;
                                    }
                                }
                            }


                        }
                    }
                }
                // Role names are compared lower-cased, so the match ignores case.
                if (!TWSInstructionModel.GETInstance.IsInstTerminal && TWSInstructionModel.GETInstance.Role.ToString().ToLower() == Enumerations.Role.Admin.ToString().ToLower())
                {
                    // Looks up the admin's own entry with dealer ID 0, using the same formula as
                    // Identifier above. For example, member 12 gives key 1200000. If it is absent
                    // the session fields stay unchanged.
                    int id = Convert.ToInt32(TWSInstructionModel.GETInstance.MemberId) * 100000;
                    if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.TraderMemory.ContainsKey(id))
                    {
                        TWSInstructionModel.GETInstance.InstName = CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.TraderMemory[id].InstituteName;
                        TWSInstructionModel.GETInstance.ShortName = CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.TraderMemory[id].ShortName;
                        ///////////172599 -(For SEBI, Internal Id)-Added new fields for SEBI  and Internal ID
                        TWSInstructionModel.GETInstance.SebiRegNo = CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.TraderMemory[id].SebiRegNo;
                        TWSInstructionModel.GETInstance.InternalID = CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.TraderMemory[id].InternalID;
                    }
                } 
            }
        } 
        /// <summary>
        /// Appends one DealerTraderUserRightModel per admin-rights record to DuplicateCheckMemory.
        /// This method does no presence check, so a repeated response adds the records again. A
        /// null argument does nothing.
        /// </summary>
        private static void UpdateDuplicateMemory(InstAdminRightsDetailsUMS objInstAdminRightsDetailsUMS)
        {
            if (objInstAdminRightsDetailsUMS != null)
            {
                int noOfRecords = objInstAdminRightsDetailsUMS.NoOfRecords;
                for (int i = 0; i < noOfRecords; i++)
                {
                    EInstAdminRightsDetails objInstAdminRightsDetails;
                    objInstAdminRightsDetails = new EInstAdminRightsDetails();
                    objInstAdminRightsDetails = (EInstAdminRightsDetails)objInstAdminRightsDetailsUMS.InstAdminRightsDetails[i];
                    DealerTraderUserRightModel dealerTraderUserRightModel = new DealerTraderUserRightModel();
                    // UserRightsCategory from the wire is stored in the model's FieldName
                    // property.
                    dealerTraderUserRightModel.UserCategory = objInstAdminRightsDetails.UserCategory;
                    dealerTraderUserRightModel.FieldName = objInstAdminRightsDetails.UserRightsCategory;
                    dealerTraderUserRightModel.UserRightName = objInstAdminRightsDetails.UserRightName;
                    dealerTraderUserRightModel.UserRightType = objInstAdminRightsDetails.UserRightType.ToString();
                    DuplicateCheckMemory.Add(dealerTraderUserRightModel);
                }
            }
        }

        /// <summary>
        /// Builds an admin-rights request with message tag 4072 from the logged-in institution and
        /// dealer and passes it to INSTAuthenticationProcessor. The replies are the kind of records
        /// UpdateDuplicateMemory stores.
        /// </summary>
        private static void RequestForUserNameDuplication()
        {
            InstAdminRightsRequest objInstAdminRightsRequest = new InstAdminRightsRequest();
            objInstAdminRightsRequest.MessageTag = 4072;
            objInstAdminRightsRequest.RandomKey = 0;
            objInstAdminRightsRequest.Filler1 = 0;
            objInstAdminRightsRequest.SourceMember = TWSInstructionModel.GETInstance.InstId;
            objInstAdminRightsRequest.SourceTrader = Convert.ToInt32(TWSInstructionModel.GETInstance.DealerId);
            // Both target fields are sent as -1 rather than a specific member or trader.
            objInstAdminRightsRequest.TargetMember = -1;
            objInstAdminRightsRequest.TargetTrader = -1;
            INSTAuthenticationProcessor.ProcessInstAdminRightsRequest(objInstAdminRightsRequest);
        }

        /// <summary>
        /// Loads dealer personal download records into DealerMemory, creating it on first use. For
        /// an institution admin or dealer it then copies the login's own institute name, short name
        /// and internal ID into the session. A null response does nothing.
        /// </summary>
        private static void UpdateDealersDict(EINSTPersonalDownloadUMSResponse objEINSTPersonalDownloadUMSResponse)
        {
            if (objEINSTPersonalDownloadUMSResponse != null)
            {
                int noOfRecords = objEINSTPersonalDownloadUMSResponse.NoOfRec;
                // DealerListCount is raised by the full record count before any duplicate check.
                // DealerCountRecords, further down, counts only real inserts, so the two can
                // differ when keys repeat.
                PersonalDownloadVM.GetInstance.DealerListCount = PersonalDownloadVM.GetInstance.DealerListCount + noOfRecords;
                if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.DealerMemory == null)
                {
                    CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.DealerMemory = new Dictionary<int, DealerTraderModel>();
                }
                for (int i = 0; i < noOfRecords; i++)
                {
                    DealerTraderModel dealerModel = new DealerTraderModel();
                    EINSTDealerPErsonalDownloadUMS objOrigEINSTDealerPersonalDownloadUMS = new EINSTDealerPErsonalDownloadUMS();
                    objOrigEINSTDealerPersonalDownloadUMS = (EINSTDealerPErsonalDownloadUMS)objEINSTPersonalDownloadUMSResponse.lstEINSTDealerPErsonalDownloadUMS[i];
                    dealerModel.UserMemberId = objOrigEINSTDealerPersonalDownloadUMS.MemberID;
                    dealerModel.DealerTraderId = objOrigEINSTDealerPersonalDownloadUMS.DealerID;
                    dealerModel.UserStatus = objOrigEINSTDealerPersonalDownloadUMS.UserStatus;
                    // Wire UserType 3 maps to Parents, and every other value maps to Child.
                    dealerModel.UserType = objOrigEINSTDealerPersonalDownloadUMS.UserType == 3 ? UserType.Parents : UserType.Child;
                    dealerModel.InstituteName = objOrigEINSTDealerPersonalDownloadUMS.InstName;
                    dealerModel.DealerName = objOrigEINSTDealerPersonalDownloadUMS.DealerName.ToString();
                    dealerModel.ShortName = objOrigEINSTDealerPersonalDownloadUMS.ShortName.ToString();
                    dealerModel.Branch = objOrigEINSTDealerPersonalDownloadUMS.Branch.ToString();
                    // Wire role codes map as 0 NormalDealer, 1 ChiefDealer, 2 Admin, 3 Enquiry and
                    // 4 InstAdmin; any other code becomes OtherAdmin.
                    if (objOrigEINSTDealerPersonalDownloadUMS.Role == 0)
                    {
                        dealerModel.Role = ConstantMessages.NormalDealer;
                    }
                    else if (objOrigEINSTDealerPersonalDownloadUMS.Role == 2)
                    {
                        dealerModel.Role = ConstantMessages.Admin;
                    }
                    else if (objOrigEINSTDealerPersonalDownloadUMS.Role == 1)
                    {
                        dealerModel.Role = ConstantMessages.ChiefDealer;
                    }
                    else  if (objOrigEINSTDealerPersonalDownloadUMS.Role == 4)
                    {
                        dealerModel.Role = ConstantMessages.InstAdmin;
                    }
                    else if (objOrigEINSTDealerPersonalDownloadUMS.Role == 3)
                    {
                        dealerModel.Role = ConstantMessages.Enquiry;
                    }
                    else
                        dealerModel.Role = ConstantMessages.OtherAdmin;

                    dealerModel.UserRights = objOrigEINSTDealerPersonalDownloadUMS.UserRights;
                    int index = 0;
                    // Bit 0 of Rights sets IsFullyExecuted and bit 1 sets IsSplitInstruction. For
                    // example, Rights 3 sets both, 2 sets only IsSplitInstruction and 0 sets
                    // neither.
                    dealerModel.IsFullyExecuted = ((objOrigEINSTDealerPersonalDownloadUMS.Rights & (1<<index)) == (1 << index)? 1 : 0) !=0;
                    index++;
                    dealerModel.IsSplitInstruction = ((objOrigEINSTDealerPersonalDownloadUMS.Rights & (1<<index)) == (1 << index) ? 1 : 0) != 0;
                    index++;
                    dealerModel.EmailID = objOrigEINSTDealerPersonalDownloadUMS.EmailID.ToString();
                    dealerModel.PrimaryMobileNumber = objOrigEINSTDealerPersonalDownloadUMS.PriMobileNo.ToString();//182519 Dealer NUmber (contd as per old view)
                    dealerModel.SecondaryMobileNumber = objOrigEINSTDealerPersonalDownloadUMS.SecondaryMobNo.ToString();//182519 Dealer NUmber (contd as per old view)
                    dealerModel.PrimaryIP = objOrigEINSTDealerPersonalDownloadUMS.ConnIP1.ToString();
                    dealerModel.SecondaryIP = objOrigEINSTDealerPersonalDownloadUMS.ConnIP2.ToString();
                    // Dealer keys use a multiplier of 10000, not the 100000 used for TraderMemory.
                    // For example, member 12 with dealer 5 gives 120005. The session lookup after
                    // the loop must use the same formula.
                    dealerModel.Identifier = dealerModel.UserMemberId * 10000 + dealerModel.DealerTraderId;  ///adding MemberId with dealer Id

                    ///////////172599 -(For SEBI, Internal Id)-Added field for SEBI  and Internal ID
                    //172599-InternalID cannot be null
                    if (objOrigEINSTDealerPersonalDownloadUMS.InternalID == null)
                    {
                        objOrigEINSTDealerPersonalDownloadUMS.InternalID = string.Empty;
                    }
                    dealerModel.InternalID = objOrigEINSTDealerPersonalDownloadUMS.InternalID.ToString();

                    // First record wins; a later record with the same key does not update the
                    // stored dealer.
                    if (!CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.DealerMemory.ContainsKey(dealerModel.Identifier))
                    {
                        CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.DealerMemory.Add(dealerModel.Identifier, dealerModel);
                        MemoryManager.DealerCountRecords = MemoryManager.DealerCountRecords + 1; 
                    }
                }
                if (TWSInstructionModel.GETInstance.IsInstTerminal && (TWSInstructionModel.GETInstance.Role.ToString().ToLower() == Enumerations.Role.InstAdmin.ToString().ToLower() ||
                    TWSInstructionModel.GETInstance.Role.ToString().ToLower() == Enumerations.Role.InstDealer.ToString().ToLower()))
                {
                    // Builds the login's own key with the same 10000 formula as Identifier, from
                    // the session's InstId and DealerId.
                    int id = TWSInstructionModel.GETInstance.InstId * 10000 + TWSInstructionModel.GETInstance.DealerId;
                    if (CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.DealerMemory.ContainsKey(id))
                    {
                        TWSInstructionModel.GETInstance.InstName = CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.DealerMemory[id].InstituteName;
                        TWSInstructionModel.GETInstance.ShortName = CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.DealerMemory[id].ShortName;
                        ///////////172599 -(For SEBI, Internal Id)-Added field for SEBI  and Internal ID
                        TWSInstructionModel.GETInstance.InternalID = CommonFrontEnd.ViewModel.MainWindowVM.GetInstance.DealerMemory[id].InternalID;
                    }
                }
            }
        }
        /// <summary>
        /// Handles a batch of auction trade query records. Each record becomes an
        /// Auction_Trade_Model stored in AuctionTradeMemory under ScripCode_OfferId. If a pending
        /// order has the same key, its executed quantity is updated and the order view is notified.
        /// Every record is also raised on AuctionUMSTradeMessage. For an admin with
        /// UpdateAuctionTradeinAd2TRflag set to Y, each trade is also passed to InvokeAD2TRAuction.
        /// A null message does nothing.
        /// </summary>
        private static void ParseTradedataStreamMsg(ETradeQueryUMS objETradeQueryUMS)
        {
            if (objETradeQueryUMS != null)
            {
                int noOfRecords = objETradeQueryUMS.NoOfRecords_l;
                for (int i = 0; i < noOfRecords; i++)
                {
                    Auction_Trade_Model objmodel = new Auction_Trade_Model();
                    ETQ_AUCTRADEDETAILS TradeDetails = new ETQ_AUCTRADEDETAILS();
                    TradeDetails = (ETQ_AUCTRADEDETAILS)objETradeQueryUMS.lstTQ_AUCTRADEDETAILS[i];
                    objmodel.TId = TradeDetails.TraderId_l.ToString();
                    objmodel.Scode = TradeDetails.ScripCode_l.ToString();
                    objmodel.ExeQty = TradeDetails.ExecQty_l.ToString();
                    objmodel.Rate = TradeDetails.Rate_l.ToString();
                    objmodel.Client = TradeDetails.ClientId_ca.ToString();
                    // Time joins hour, minute and seconds with CommonMessages.MemoryColon without
                    // zero padding. Seconds are rounded to two decimal places after conversion to
                    // decimal.
                    objmodel.Time = TradeDetails.Hour_c + CommonMessages.MemoryColon + TradeDetails.Minute_c + CommonMessages.MemoryColon + Math.Round(Convert.ToDecimal(TradeDetails.Second_c), 2);
                    objmodel.OfferId = TradeDetails.OfferId_l.ToString();
                    // Auction number and notice number come from the current
                    // UtilityAuctionDetails, not from the trade record, so every trade in the
                    // batch gets the same values.
                    objmodel.AuctionNo_s = UtilityAuctionDetails.GetInstance.AuctionNumber.ToString();
                    objmodel.NoticeNo = UtilityAuctionDetails.GetInstance.AuctionNoticeNo;
                    // The scrip code must already be in AuctionMaster, because the ScripId lookup
                    // goes through its indexer.
                    objmodel.ScripId = MainWindowVM.AuctionMaster[Convert.ToInt32(objmodel.Scode)].ScripId_ca.ToString();
                    // Key format ScripCode_OfferId matches OrderKey_l built in
                    // ParseAuctionpendingUMSMessage, which is what lets a trade find its order.
                    objmodel.Key = objmodel.Scode + CommonMessages.UNDERSCORE_SEPERATOR + objmodel.OfferId;
                    if (!MainWindowVM.AuctionTradeMemory.ContainsKey(objmodel.Key))
                        MainWindowVM.AuctionTradeMemory.Add(objmodel.Key, objmodel);
                    // ExecQty_l on the order is overwritten with this trade's quantity, not added
                    // to it. The order event is raised even when the trade key was already stored.
                    if (MainWindowVM.AuctionOrderMemory.ContainsKey(objmodel.Key))
                    {
                        MainWindowVM.AuctionOrderMemory[objmodel.Key].ExecQty_l = TradeDetails.ExecQty_l;
                        // The order event receives the trade model, not the order model, with
                        // status AuctionTrade.
                        AuctionOrderBaseProcessor.AuctionOrderResponseReceived?.Invoke(objmodel, OrderExecutionStatus.AuctionTrade.ToString());
                    }
                    // This event fires for every record, including trades already in
                    // AuctionTradeMemory.
                    AuctionConnectionProcessor.AuctionUMSTradeMessage?.Invoke(objmodel, OrderExecutionStatus.AuctionTrade.ToString());
                    if (TWSInstructionModel.GETInstance.Role.ToString().ToLower() == Enumerations.Role.Admin.ToString().ToLower() && TWSInstructionModel.GETInstance.UpdateAuctionTradeinAd2TRflag == CommonMessages.Y)
                    {
                        InvokeAD2TRAuction(objmodel);
                    }
                }
            }
        }
        /// <summary>
        /// Handles the online auction trade delta message. It builds the same Auction_Trade_Model,
        /// uses the same ScripCode_OfferId key and fires the same events as
        /// ParseTradedataStreamMsg, so stored trades and orders update the same way whichever
        /// message carries them.
        /// </summary>
        private static void ParseTradeDeltadataStreamMsg(EOnlineTradeUMS objETradeDelta)
        {
            if (objETradeDelta != null)
            {
                int noOfRecords = objETradeDelta.NoOfRecords_l;
                for (int i = 0; i < noOfRecords; i++)
                {
                    Auction_Trade_Model objmodel = new Auction_Trade_Model();
                    ED_AUCTRADEDETAILS TradeDetails = new ED_AUCTRADEDETAILS();
                    TradeDetails = (ED_AUCTRADEDETAILS)objETradeDelta.lstD_AUCTRADEDETAILS[i];
                    objmodel.TId = TradeDetails.TraderId_l.ToString();
                    objmodel.Scode = TradeDetails.ScripCode_l.ToString();
                    objmodel.ExeQty = TradeDetails.ExecQty_l.ToString();
                    objmodel.Rate = TradeDetails.Rate_l.ToString();
                    objmodel.Client = TradeDetails.ClientId_ca.ToString();
                    objmodel.Time = TradeDetails.Hour_c + CommonMessages.MemoryColon + TradeDetails.Minute_c + CommonMessages.MemoryColon + Math.Round(Convert.ToDecimal(TradeDetails.Second_c), 2);
                    objmodel.OfferId = TradeDetails.OfferId_l.ToString();
                    objmodel.AuctionNo_s = UtilityAuctionDetails.GetInstance.AuctionNumber.ToString();
                    objmodel.NoticeNo = UtilityAuctionDetails.GetInstance.AuctionNoticeNo;
                    // As in the query path, the scrip code must already be in AuctionMaster.
                    objmodel.ScripId = MainWindowVM.AuctionMaster[Convert.ToInt32(objmodel.Scode)].ScripId_ca.ToString();
                    objmodel.Key = objmodel.Scode + CommonMessages.UNDERSCORE_SEPERATOR + objmodel.OfferId;
                    if (!MainWindowVM.AuctionTradeMemory.ContainsKey(objmodel.Key))
                        MainWindowVM.AuctionTradeMemory.Add(objmodel.Key, objmodel);
                    if (MainWindowVM.AuctionOrderMemory.ContainsKey(objmodel.Key))
                    {
                        // The executed quantity is overwritten, not added to, as in
                        // ParseTradedataStreamMsg.
                        MainWindowVM.AuctionOrderMemory[objmodel.Key].ExecQty_l = TradeDetails.ExecQty_l;
                        AuctionOrderBaseProcessor.AuctionOrderResponseReceived?.Invoke(objmodel, OrderExecutionStatus.AuctionTrade.ToString());
                    }
                    if (AuctionConnectionProcessor.AuctionUMSTradeMessage != null)
                    {
                        AuctionConnectionProcessor.AuctionUMSTradeMessage?.Invoke(objmodel, OrderExecutionStatus.AuctionTrade.ToString());
                    }
                    // Forwarding to InvokeAD2TRAuction needs both the Admin role and the Y flag.
                    if (TWSInstructionModel.GETInstance.Role.ToString().ToLower() == Enumerations.Role.Admin.ToString().ToLower() && TWSInstructionModel.GETInstance.UpdateAuctionTradeinAd2TRflag == CommonMessages.Y)
                    {
                        InvokeAD2TRAuction(objmodel);
                    }
                }
            }
        }
        /// <summary>
        /// Stores the best odd-lot entries of one scrip as new OrderModels in the buy or sell
        /// odd-lot memory, chosen by Type_c. Any other Type_c value stores nothing. The message
        /// itself must be non-null, because its list count is read first.
        /// </summary>
        private static void ParseBestOddLotWithAuctionDeltaBuffer(EBESTODDLOTUMS objEBESTODDLOTUMS)
        {
            EBESTODDLOT_ST objEBESTODDLOT_ST = new EBESTODDLOT_ST();
            int noOfRecords = objEBESTODDLOTUMS.lstBESTODDLOT_ST.Count;
            if (objEBESTODDLOTUMS.Type_c == CommonMessages.BuyMarket)
            {
                for (int i = 0; i < noOfRecords; i++)
                {
                    OrderModel objOrderModel = new OrderModel();
                    objEBESTODDLOT_ST = (EBESTODDLOT_ST)objEBESTODDLOTUMS.lstBESTODDLOT_ST[i];
                    // Key ScripCode_OrderId is first-seen-wins, so a later entry for the same
                    // order does not change its stored price or quantity.
                    objOrderModel.OrderKey = objEBESTODDLOTUMS.ScripCode_l.ToString() + CommonMessages.UNDERSCORE_SEPERATOR + objEBESTODDLOT_ST.OrderId_l.ToString();//OrderId_l
                    objOrderModel.OrderId = objEBESTODDLOT_ST.OrderId_l.ToString();
                    objOrderModel.OrderType = CommonMessages.NewOrder;
                    objOrderModel.Price = objEBESTODDLOT_ST.Rate_l;
                    objOrderModel.OriginalQty = objEBESTODDLOT_ST.Qty_l;
                    objOrderModel.GrabAction = CommonMessages.BuyMarket;
                    objOrderModel.BuySellIndicator = CommonMessages.BuyMarket; //SellMarket/BuyMarket
                    objOrderModel.ScripCode = objEBESTODDLOTUMS.ScripCode_l;
                    // Time is the local custom clock at the moment of parsing, not a time carried
                    // in the message.
                    objOrderModel.Time = CustomDigitalWindowVM.GetInstance.CustomTodaysTime.ToString();
                    if (!MainWindowVM.OddLotBuyOrderMemory.ContainsKey(objOrderModel.OrderKey))
                        MainWindowVM.OddLotBuyOrderMemory.Add(objOrderModel.OrderKey, objOrderModel);
                }
            }
            else if (objEBESTODDLOTUMS.Type_c == CommonMessages.SellMarket)
            {
                for (int i = 0; i < noOfRecords; i++)
                {
                    OrderModel objOrderModel = new OrderModel();
                    objEBESTODDLOT_ST = (EBESTODDLOT_ST)objEBESTODDLOTUMS.lstBESTODDLOT_ST[i];
                    objOrderModel.OrderKey = objEBESTODDLOTUMS.ScripCode_l.ToString() + CommonMessages.UNDERSCORE_SEPERATOR + objEBESTODDLOT_ST.OrderId_l.ToString();//OrderId_l
                    objOrderModel.OrderId = objEBESTODDLOT_ST.OrderId_l.ToString();
                    objOrderModel.Price = objEBESTODDLOT_ST.Rate_l;
                    objOrderModel.OriginalQty = objEBESTODDLOT_ST.Qty_l;
                    objOrderModel.OrderType = CommonMessages.NewOrder;
                    objOrderModel.GrabAction = CommonMessages.SellMarket;
                    objOrderModel.BuySellIndicator = CommonMessages.SellMarket; //SellMarket/BuyMarket
                    objOrderModel.ScripCode = objEBESTODDLOTUMS.ScripCode_l;
                    objOrderModel.Time = CustomDigitalWindowVM.GetInstance.CustomTodaysTime.ToString();
                    // Sell entries follow the buy branch exactly, except for the target dictionary
                    // and the BuySellIndicator and GrabAction values.
                    if (!MainWindowVM.OddLotSellOrderMemory.ContainsKey(objOrderModel.OrderKey))
                        MainWindowVM.OddLotSellOrderMemory.Add(objOrderModel.OrderKey, objOrderModel);
                }
            }
        }

        /// <summary>
        /// Resets client-side auction state. It marks the maps link down, clears the auction
        /// memories, closes open auction windows, re-enables the admin Connect button and finally
        /// marks the auction as disconnected. It closes windows, so it has to run on the WPF UI
        /// thread.
        /// </summary>
        private static void ClearAllAobVariablesInBackground()
        {
            UtilityAuctionDetails.GetInstance.IsMapsConnected = 0;
            ClearAobSubscripedMoreThanOneAobOrderModel();
            ClearBroadcastMessages();
            AuctionOrderRequestProcessor objAuctionOrderRequestProcessor = new AuctionOrderRequestProcessor(new Auction());
            AdminTradeViewVM.btnAuctionConnectEnability = true;
            UtilityAuctionDetails.GetInstance.IsAuctionConnected = false;
        }

        /// <summary>
        /// Closes the first open AuctionOfferEntry, AuctionBatch and AuctionTrade windows found in
        /// Application.Current.Windows. A second window of the same type would stay open.
        /// </summary>
        private static void ClearBroadcastMessages()
        {
            AuctionOfferEntry objAuctionOfferEntry = System.Windows.Application.Current.Windows.OfType<AuctionOfferEntry>().FirstOrDefault();//186658 - multiple pop up of auction window fix
            if (objAuctionOfferEntry != null)
                objAuctionOfferEntry.Close();

            AuctionPending objAuctionPending = System.Windows.Application.Current.Windows.OfType<AuctionPending>().FirstOrDefault();

            AuctionBatch objAuctionBatch = System.Windows.Application.Current.Windows.OfType<AuctionBatch>().FirstOrDefault();
            if (objAuctionBatch != null)
                objAuctionBatch.Close();

            AuctionTrade objAuctionTrade = System.Windows.Application.Current.Windows.OfType<AuctionTrade>().FirstOrDefault();
            if (objAuctionTrade != null)
                objAuctionTrade.Close();
        }

        private static void ClearAobSubscripedMoreThanOneAobOrderModel()
        {
            // Clears AuctionMaster, so the trade parsers above cannot resolve any ScripId until it
            // is filled again.
            MainWindowVM.AuctionMaster.Clear();
            MainWindowVM.AuctionOrderMemory.Clear();
            AuctionDummyOrderDictionary.Clear();
            AuctionPendingVM.GetInstance.AuctionPendingCollection.Clear();
            FileOperationsProcessor.isAuctionDetailsUpdated.Clear();
        }
        /// <summary>
        /// Turns each pending auction order record into an AuctionOrderModel with status
        /// AuctionExists. The model is stored in AuctionOrderMemory under ScripCode_OfferId and
        /// sent to AuctionOrderResponseReceived. The event fires for every record, including orders
        /// already stored, so the view sees repeats while memory keeps the first model.
        /// </summary>
        private static void ParseAuctionpendingUMSMessage(EPendingOrderUMS objEPendingOrderUMS)
        {
            uint MsgTag = Convert.ToUInt32(objEPendingOrderUMS.MsgTag_l);//173096

            for (int i = 0; i < objEPendingOrderUMS.NoOfRecs_l; i++)
            {
                AuctionOrderModel objAuctionOrderModel = new AuctionOrderModel();
                EAUCORDERDETAILS objordetails = new EAUCORDERDETAILS();
                objordetails = (EAUCORDERDETAILS)objEPendingOrderUMS.lstEAUCORDERDETAILS[i];
                objAuctionOrderModel.MessageTag = MessageTag; //173096
                objAuctionOrderModel.ScripCode_l = objordetails.ScripCode_l;
                objAuctionOrderModel.OfferQty_l = objordetails.Qty_l;
                objAuctionOrderModel.Rate_l = objordetails.Rate_l;
                // The record's rate is copied into both Rate_l and OfferRate_l.
                objAuctionOrderModel.OfferRate_l = objordetails.Rate_l;
                // ScripId comes from the full scrip master, so the scrip code must already be in
                // objScripMasterDictAll.
                objAuctionOrderModel.ScripId_ca = MasterSharedMemory.objScripMasterDictAll[objAuctionOrderModel.ScripCode_l].ScripId;
                objAuctionOrderModel.ClientId_ca = objordetails.ClientId_ca;
                objAuctionOrderModel.OfferId_l = Convert.ToString(objordetails.OfferId_l);
                objAuctionOrderModel.OrderKey_l = objAuctionOrderModel.ScripCode_l.ToString() + CommonMessages.UNDERSCORE_SEPERATOR + objAuctionOrderModel.OfferId_l;
                objAuctionOrderModel.InternalOrderStatus = OrderExecutionStatus.AuctionExists.ToString();
                objAuctionOrderModel.Hour_c = objordetails.Hour_c;
                objAuctionOrderModel.Minute_c = objordetails.Minute_c;
                objAuctionOrderModel.Second_c = objordetails.Second_c;
                objAuctionOrderModel.Month_c = objordetails.Month_c;
                objAuctionOrderModel.Day_c = objordetails.Day_c;
                objAuctionOrderModel.Year_c = objordetails.Year_c;
                // Unlike the trade paths, the seconds are used as received, with no decimal
                // conversion or rounding.
                objAuctionOrderModel.Time = objAuctionOrderModel.Hour_c + CommonMessages.MemoryColon + objAuctionOrderModel.Minute_c + CommonMessages.MemoryColon + objAuctionOrderModel.Second_c;

                // First-seen-wins: a later pending record for the same offer does not replace the
                // stored model.
                if (!MainWindowVM.AuctionOrderMemory.ContainsKey(objAuctionOrderModel.OrderKey_l))
                {
                    MainWindowVM.AuctionOrderMemory.Add(objAuctionOrderModel.OrderKey_l, objAuctionOrderModel);
                }

                if (AuctionOrderBaseProcessor.AuctionOrderResponseReceived != null)
                {
                    AuctionOrderBaseProcessor.AuctionOrderResponseReceived?.Invoke(objAuctionOrderModel, OrderExecutionStatus.AuctionExists.ToString());
                }
            }
        }
    }
}
