/*
 * Converts exchange trade replies into TradeUMS display records and counts downloaded trades.
 * ProcessTrades only adds each reply's record count to the per-segment screen counter and to the
 * global download total. ProcessRawResponse picks one of four branches from the session role
 * (trader or admin) and a state string (download or online). Each branch copies every reply group
 * into a fresh TradeUMS and fills in scrip details through GetUnderlyingInstanceDetails. It then
 * splits the settlement number, formats date and time, zeroes sentinel prices and yields, and in
 * three branches sends "OL" trades to odd-lot memory. All state lives in the session singleton and
 * static memories, and AddOrUpdateValueInTradeParkMemory files records into the online park memory
 * by key.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using static CommonFrontEnd.Common.Enumerations.Order;
using CommonFrontEnd.Model.ETIMessageStructure;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.Processor.INST;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel;


namespace CommonFrontEnd.Processor.Trade
{
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using GlobalDataManager = MarketWatch.Shared.SessionData;
    using GlobalDataSource = CommonFrontEnd.Global.GlobalDataSource;
    /// <summary>
    /// Declares no fields of its own. Everything it reads or changes sits in static memories, the
    /// session singleton reached through GlobalDataManager, and MainWindowVM.
    /// </summary>
    public abstract class BaseTradeProcessor
    {
        /// <summary>
        /// Finds the controller entry whose Name equals the reply's runtime type name, ignoring
        /// case. It then adds the reply's NoOfRecords to two counters, only for the trader or admin
        /// underlying-trade controller ids. Any other reply changes nothing.
        /// </summary>
        public void ProcessTrades(EBaseTradeReply oEBaseTradeReply)
        {
            // The class name itself, for example "ETraderTradeUMS", is the lookup key into
            // UmsDict. A reply subclass with a different name therefore matches a different entry,
            // or none.
            string tradeType = oEBaseTradeReply.GetType().Name;
            // When no entry matches, FirstOrDefault on the dictionary yields the default pair,
            // whose Key is 0. An entry with a null Name makes ToLower throw here.
            var controller = ConfigurationMasterMemory.UmsDict.Where(a=> a.Value.Name.ToLower() == tradeType.ToLower()).FirstOrDefault();
            // Trader and admin replies get the same bookkeeping and differ only in the reply type
            // they are cast to.
            if (controller.Key == (int)ControllerIDEnum.User_UnderlyingTrade_UMSReply)
            {
                ETraderTradeUMS oTraderTrade = new ETraderTradeUMS();
                // The as-cast replaces the instance created on the line above and yields null when
                // the runtime type is not ETraderTradeUMS.
                oTraderTrade = (oEBaseTradeReply as ETraderTradeUMS);

                // The on-screen counter is indexed by the session's SegmentIndex and is changed
                // inside a lambda handed to ScreenUpdate, not inline. The global total on the next
                // line is changed directly on the calling thread. A reply with NoOfRecords 25 adds
                // 25 to both.
                CommonFunctions.ScreenUpdate(() => MainWindowVM.objLogOnStatus[GlobalDataManager.GETInstance.SegmentIndex].TradesDwnldCount += (int)oTraderTrade.NoOfRecords);
                // NoOfRecords is cast to int before it is added, here and on the screen counter.
                GlobalDataSource.GetInstance.TradeDownloadCount += (int)oTraderTrade.NoOfRecords;
            }
            else if (controller.Key == (int)ControllerIDEnum.Admin_UnderlyingTrade_UMSReply)
            {
                // The admin reply is handled the same way as the trader one, with the counts read
                // from EAdminTradeUMS.
                EAdminTradeUMS oAdminTrade = new EAdminTradeUMS();
                oAdminTrade = (oEBaseTradeReply as EAdminTradeUMS);
                CommonFunctions.ScreenUpdate(() => MainWindowVM.objLogOnStatus[GlobalDataManager.GETInstance.SegmentIndex].TradesDwnldCount += (int)oAdminTrade.NoOfRecords);
                GlobalDataSource.GetInstance.TradeDownloadCount += (int)oAdminTrade.NoOfRecords;
            }
        }

        /// <summary>
        /// Fills display fields on the record from the scrip master entry for its ScripCode. The
        /// exchange and segment strings chosen by the caller are passed on to the ISIN lookup and
        /// the segment parse. The record is changed in place. Only the rate fields are set when the
        /// scrip is unknown.
        /// </summary>
        private void GetUnderlyingInstanceDetails(ref TradeUMS oTradeUMS, string exchange, string segment)
        {
            // Without this guard the dictionary indexer below would throw for a scrip code missing
            // from the master.
            if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(oTradeUMS.ScripCode))
            {
                ScripMasterAll scripMasterRow = new ScripMasterAll();
                scripMasterRow = MasterSharedMemory.objScripMasterDictAll[oTradeUMS.ScripCode];

                oTradeUMS.Segment = segment;
                // Market comes from the scrip's own segmentNo, while Segment holds the caller's
                // segment string. The two can therefore differ in form.
                oTradeUMS.Market = Convert.ToUInt16(scripMasterRow.segmentNo);
                oTradeUMS.ScripName = scripMasterRow.ScripName;
                oTradeUMS.ScripGroup = scripMasterRow.GroupName;
                oTradeUMS.ScripID = scripMasterRow.ScripId;
                // ISIN depends on the caller's exchange choice as well as the scrip code, so the
                // NEquity test in the caller decides which exchange is asked.
                oTradeUMS.ISIN = CommonFunctions.GetISIN(oTradeUMS.ScripCode, exchange, segment);
                oTradeUMS.DecimalLocator = scripMasterRow.Precision;
                // The raw integer rate is divided by 10 to the scrip's precision. For example,
                // Rate 123450 with precision 2 gives 1234.50, and Rate 12345678 with precision 4
                // gives 1234.5678.
                oTradeUMS.RateInRupees = Convert.ToDecimal(oTradeUMS.Rate / Math.Pow(10, oTradeUMS.DecimalLocator));
                // Only precision 4 shows four decimals, and every other precision is formatted
                // with two. A precision-3 value 1.234 therefore shows as "0001.23". Both patterns
                // pad the integer part to at least four digits.
                if (oTradeUMS.DecimalLocator == 4)
                {
                    // "0000.0000" turns 12.5 into "0012.5000". Integer parts longer than four
                    // digits print in full.
                    oTradeUMS.RateInRupeesString = string.Format("{0:0000.0000}", oTradeUMS.RateInRupees);
                }
                else
                {
                    oTradeUMS.RateInRupeesString = string.Format("{0:0000.00}", oTradeUMS.RateInRupees);
                }
                oTradeUMS.QuantityMultiplier = scripMasterRow.QuantityMultiplier;
                // Enum.Parse throws when segment is not a ScripSegment name (in any case), and the
                // caller's catch then ends processing of the reply.
                oTradeUMS.SegmentId = (int)Enum.Parse(typeof(ScripSegment), segment, true);
            }
            else
            {
                // For an unknown scrip two decimals are assumed, so Rate 5000 becomes 50 and the
                // string "0050.00". ScripName, ISIN, SegmentId and the other master fields stay
                // unset.
                oTradeUMS.RateInRupees = Convert.ToDecimal(oTradeUMS.Rate / Math.Pow(10, 2));
                oTradeUMS.RateInRupeesString = string.Format("{0:0000.00}", oTradeUMS.RateInRupees);
            }
        }

        /// <summary>
        /// The download processors name the reply by its message type: the online reply is
        /// processed as an online trade, the others as downloaded ones.
        /// </summary>
        public TradeUMS ProcessRawResponse(EBaseTradeReply oEBaseTradeReply, int messageType)
        {
            // The state strings are ControllerType member names. The other overload compares them
            // with exact case, so only these two strings reach its branches.
            return ProcessRawResponse(oEBaseTradeReply, messageType == MessageTypes.ADMIN_ONLINE_TRADE_REPLY ? ControllerType.ControllerOnline.ToString() : ControllerType.Controller.ToString());
        }

        /// <summary>
        /// Chooses a branch from the session role, compared without case against Trader or Admin,
        /// and from the exact state string. Any other combination returns null. Each reply group
        /// becomes its own TradeUMS, but the caller only gets the last one built. Earlier records
        /// leave this method only through the odd-lot memory when their type is "OL". Any exception
        /// is logged, and whatever record was in progress at that moment is returned, possibly half
        /// filled.
        /// </summary>
        public TradeUMS ProcessRawResponse(EBaseTradeReply oEBaseTradeReply, string state)
        {
            // Stays null when no branch applies, when the cast reply is null, or when its group
            // list is null or empty.
            TradeUMS structTradeUMS = null;

            try
            {
                // A null session Role throws here, and the catch below then returns null.
                if (GlobalDataManager.GETInstance.Role.ToLower() == ControllerType.Trader.ToString().ToLower() && state == ControllerType.Controller.ToString())
                {
                    ETraderTradeUMS oTraderTrade = new ETraderTradeUMS();
                    oTraderTrade = (oEBaseTradeReply as ETraderTradeUMS);

                    // The as-cast yields null for a reply of another runtime type, and this test
                    // then skips the whole branch without error.
                    if (oTraderTrade != null && oTraderTrade.lstETraderTradeUMSGrp != null && oTraderTrade.lstETraderTradeUMSGrp.Count > 0)
                    {
                        // The count is read once, so the loop covers exactly the groups present
                        // when it starts.
                        int tradesCount = oTraderTrade.lstETraderTradeUMSGrp.Count;
                        for (int tradeCounter = 0; tradeCounter < tradesCount; tradeCounter++)
                        {
                            // A new record for each group, assigned to the variable declared
                            // outside the loop. Each iteration therefore replaces the previous
                            // record.
                            structTradeUMS = new TradeUMS();
                            bool isINST = false;
                            ETraderTradeUMSGrp oTraderTradeUMSGrp = new ETraderTradeUMSGrp();
                            // The explicit cast throws InvalidCastException for an element of
                            // another type. A null element stays null and skips the field copy
                            // below.
                            oTraderTradeUMSGrp = (ETraderTradeUMSGrp)oTraderTrade.lstETraderTradeUMSGrp[tradeCounter];
                            if (oTraderTradeUMSGrp != null)
                            {
                                // The institutional lookup runs only while the session's BOW login
                                // flag is set. Otherwise the group's own TransactionTag is used
                                // unchanged.
                                if (GlobalDataManager.GETInstance.IsBOWLoggedIN)
                                {
                                    isINST = true;
                                }

                                structTradeUMS.ScripCode = oTraderTradeUMSGrp.ScripCode;
                                string transactionID = oTraderTradeUMSGrp.TransactionId.ToString();

                                if (isINST)
                                {
                                    // The key joins scrip code and transaction id with an
                                    // underscore, for example scrip 500325 and transaction 7781
                                    // give "500325_7781". The same key is used for both
                                    // dictionaries below.
                                    string InstKey = string.Format("{0}_{1}", structTradeUMS.ScripCode, transactionID);

                                    // INST_Block
                                    if (INSTAuthenticationProcessor.BOWOrderDict != null)
                                    {
                                        // An entry in the BOW order dictionary wins and overwrites
                                        // TransactionTag on the reply group itself. The order
                                        // dictionary is consulted only when the BOW entry is
                                        // missing, and only a MessageTag above 100000000 is copied
                                        // from it. When the BOW dictionary is null, neither is
                                        // consulted.
                                        if (INSTAuthenticationProcessor.BOWOrderDict.ContainsKey(InstKey))
                                        {
                                            // The stored value is cast to uint to match the
                                            // group's TransactionTag field.
                                            oTraderTradeUMSGrp.TransactionTag = (uint)INSTAuthenticationProcessor.BOWOrderDict[InstKey];
                                        }
                                        else if (MemoryManager.OrderDictionary.ContainsKey(InstKey))
                                        {
                                            if (MemoryManager.OrderDictionary[InstKey].MessageTag > 100000000)
                                                oTraderTradeUMSGrp.TransactionTag = MemoryManager.OrderDictionary[InstKey].MessageTag;
                                        }
                                    }
                                }

                                // TransactionTag falls into three bands. Above 1300000000 the
                                // institution tag memory is synced and the trade is flagged
                                // institutional. From 100000001 to 1300000000 the order slice
                                // memories are updated. At 100000000 or below, the session
                                // MaxMessageTag is only raised if the tag is larger. For example,
                                // tag 150000000 updates slices, and tag 42 with MaxMessageTag 40
                                // sets it to 42.
                                if (oTraderTradeUMSGrp.TransactionTag > 100000000)
                                {
                                    // Logic to check if the Inst Order
                                    if (oTraderTradeUMSGrp.TransactionTag > 1300000000)
                                    {
                                        // The plain int cast runs unchecked by default, so a tag
                                        // above 2147483647 would reach the sync call as a negative
                                        // number.
                                        CommonFunctions.SyncInstitutionMessageTagMemory((int)oTraderTradeUMSGrp.TransactionTag);
                                        structTradeUMS.IsInstTrade = true;
                                    }
                                    else
                                    {
                                        // Tags in this band never exceed 1300000000, so
                                        // Convert.ToInt32 cannot overflow here. The transaction id
                                        // and scrip code are passed as strings with the trader
                                        // underlying-trade controller id.
                                        CommonFunctions.UpdateOrderSliceMemories(oTraderTradeUMSGrp.TransactionId.ToString(), Convert.ToInt32(oTraderTradeUMSGrp.TransactionTag), (int)ControllerIDEnum.User_UnderlyingTrade_UMSReply, oTraderTradeUMSGrp.ScripCode.ToString());
                                    }
                                }
                                else if (oTraderTradeUMSGrp.TransactionTag > GlobalDataManager.GETInstance.MaxMessageTag)
                                {
                                    // Only tags of 100000000 or less reach this line, so the
                                    // conversion always fits in an int.
                                    GlobalDataManager.GETInstance.MaxMessageTag = Convert.ToInt32(oTraderTradeUMSGrp.TransactionTag);
                                }

                                structTradeUMS.BSFlag = oTraderTradeUMSGrp.BuyOrSell;
                                structTradeUMS.FreeText1 = oTraderTradeUMSGrp.ClientId;
                                structTradeUMS.CAClass = oTraderTradeUMSGrp.CAClass;
                                structTradeUMS.OppMemberId = oTraderTradeUMSGrp.OppMemberId;
                                structTradeUMS.OppTraderId = oTraderTradeUMSGrp.OppTraderId;
                                // CPCode is filled from the group's OrderTimeStamp.
                                structTradeUMS.CPCode = oTraderTradeUMSGrp.OrderTimeStamp;
                                structTradeUMS.LastQty = oTraderTradeUMSGrp.Qty;
                                structTradeUMS.Rate = oTraderTradeUMSGrp.Rate;
                                structTradeUMS.LastPx = oTraderTradeUMSGrp.Rate;
                                structTradeUMS.TradeID = oTraderTradeUMSGrp.TradeId;
                                structTradeUMS.TransactionId = oTraderTradeUMSGrp.TransactionId;
                                structTradeUMS.OrderID = oTraderTradeUMSGrp.TransactionId; // Added for order report. To show the transaction id in Orderid column.
                                structTradeUMS.TransactionTag = oTraderTradeUMSGrp.TransactionTag;
                                structTradeUMS.OrderType = oTraderTradeUMSGrp.TransactionType;
                                structTradeUMS.Yield = oTraderTradeUMSGrp.Yield;
                                // Convert.ToSByte throws OverflowException outside -128 to 127,
                                // and Convert.ToUInt16 throws outside 0 to 65535. Such a value
                                // ends the whole reply through the catch below.
                                structTradeUMS.Day = Convert.ToSByte(oTraderTradeUMSGrp.Day);
                                structTradeUMS.Month = Convert.ToSByte(oTraderTradeUMSGrp.Month);
                                structTradeUMS.Year = Convert.ToUInt16(oTraderTradeUMSGrp.Year);
                                structTradeUMS.Hour = Convert.ToSByte(oTraderTradeUMSGrp.Hour);
                                structTradeUMS.Minute = Convert.ToSByte(oTraderTradeUMSGrp.Minute);
                                structTradeUMS.Second = Convert.ToSByte(oTraderTradeUMSGrp.Second);
                                // Only this download branch sets SettlementNo. All four branches
                                // fill the SettlNo array below.
                                structTradeUMS.SettlementNo = CommonFunctions.GetSettlementNo(structTradeUMS.ScripCode);
                            }

                            // The record was created at the top of this iteration, so this block
                            // runs even when the group was null. In that case ScripCode keeps its
                            // default value.
                            if (structTradeUMS != null)
                            {
                                string TraderOrderKey = string.Format("{0}_{1}", structTradeUMS.ScripCode, structTradeUMS.TransactionId);

                                // A segment equal to NEquity is enriched with one Exchange member,
                                // and every other segment with the other one. The segment string
                                // is also passed through unchanged.
                                string segmentID = CommonFunctions.GetSegmentID(structTradeUMS.ScripCode);
                                if (segmentID == Segment.NEquity.ToString())
                                {
                                    GetUnderlyingInstanceDetails(ref structTradeUMS, Exchange.NSE.ToString(), segmentID);
                                }
                                else
                                {
                                    GetUnderlyingInstanceDetails(ref structTradeUMS, Exchange.ZALVITRO.ToString(), segmentID);
                                }

                                // SettlNo holds three parts: [0] is the text before the first '/',
                                // [1] the text between the first and second '/', and [2] the whole
                                // string. For example, "A12/0345" gives "A12", "0345" and
                                // "A12/0345". A non-empty value without '/' makes the [1] index
                                // throw IndexOutOfRangeException, which ends the reply in the
                                // catch.
                                structTradeUMS.SettlNo = new string[3];
                                string settlementNo = CommonFunctions.GetSettlementNo(structTradeUMS.ScripCode);
                                if (!String.IsNullOrEmpty(settlementNo))
                                {
                                    structTradeUMS.SettlNo[0] = settlementNo.Split('/')[0];
                                    structTradeUMS.SettlNo[1] = settlementNo.Split('/')[1];
                                    structTradeUMS.SettlNo[2] = settlementNo;
                                }
                                else
                                {
                                    structTradeUMS.SettlNo[0] = string.Empty;
                                    structTradeUMS.SettlNo[1] = string.Empty;
                                    structTradeUMS.SettlNo[2] = string.Empty;
                                }

                                // For session trader id 200 or 0 only DateOnly is formatted and
                                // TimeOnly is left unset. Every other trader id gets both. Time
                                // pads each part to two digits, so 9, 5 and 7 become "09:05:07".
                                // The date uses two, two and four digits joined by '/'.
                                if (new int[] { 200, 0 }.Any(a => a == GlobalDataManager.GETInstance.TraderId))
                                {
                                    structTradeUMS.DateOnly = string.Format("{0:00}/{1:00}/{2:0000}", structTradeUMS.Day, structTradeUMS.Month, structTradeUMS.Year);
                                }
                                else
                                {
                                    structTradeUMS.TimeOnly = string.Format("{0:00}:{1:00}:{2:00}", structTradeUMS.Hour, structTradeUMS.Minute, structTradeUMS.Second);
                                    structTradeUMS.DateOnly = string.Format("{0:00}/{1:00}/{2:0000}", structTradeUMS.Day, structTradeUMS.Month, structTradeUMS.Year);
                                }

                                // In this trader download branch a negative dirty price or yield
                                // is also reset to 0, along with the two extreme long values. The
                                // other three branches reset only the extremes.
                                if ((structTradeUMS.UnderlyingDirtyPrice == long.MinValue) || (structTradeUMS.UnderlyingDirtyPrice == long.MaxValue) || (structTradeUMS.UnderlyingDirtyPrice < 0))
                                {
                                    structTradeUMS.UnderlyingDirtyPrice = 0;
                                }

                                if ((structTradeUMS.Yield == long.MinValue) || (structTradeUMS.Yield == long.MaxValue) || (structTradeUMS.Yield < 0))
                                {
                                    structTradeUMS.Yield = 0;
                                }

                                // Client is ClientId with the surrounding whitespace trimmed, and
                                // a null ClientId throws here. Enum.GetName gives null for a
                                // CAClass value that matches no ClientTypes member.
                                structTradeUMS.Client = structTradeUMS.FreeText1.Trim();
                                structTradeUMS.ClientType = Enum.GetName(typeof(ClientTypes), structTradeUMS.CAClass);
                                // The session MemberId must fit a 16-bit signed integer, or
                                // Convert.ToInt16 throws and the catch ends the reply.
                                structTradeUMS.MemberID = Convert.ToInt16(GlobalDataManager.GETInstance.MemberId);

                                // Only an exact "OL" transaction type, case-sensitive, goes to
                                // odd-lot memory. The add and the trade log write happen together
                                // inside the ScreenUpdate lambda.
                                if (structTradeUMS.OrderType == "OL")
                                {
                                    CommonFunctions.ScreenUpdate(() =>
                                    {
                                    MainWindowVM.AddOddLotUMSInMemory.Add(structTradeUMS);
                                    MainWindowVM.WriteLogFiles("Trade", structTradeUMS, null, null);
                                    });
                                }
                            }
                        }
                    }
                }
                else if (GlobalDataManager.GETInstance.Role.ToLower() == ControllerType.Trader.ToString().ToLower() && state == ControllerType.ControllerOnline.ToString())
                {
                    // The online trader branch makes no institutional lookup and no message tag
                    // bookkeeping. It only flags institutional trades, copies the reply-level
                    // MessageTag, and sends nothing to odd-lot memory.
                    ETraderTradeOnlineUMS oTraderTrade = new ETraderTradeOnlineUMS();
                    oTraderTrade = (oEBaseTradeReply as ETraderTradeOnlineUMS);

                    if (oTraderTrade != null && oTraderTrade.lstETraderTradeOnlineUMSGrp != null && oTraderTrade.lstETraderTradeOnlineUMSGrp.Count > 0)
                    {
                        int tradesCount = oTraderTrade.lstETraderTradeOnlineUMSGrp.Count;
                        for (int tradeCounter = 0; tradeCounter < tradesCount; tradeCounter++)
                        {
                            structTradeUMS = new TradeUMS();

                            // MessageTag comes from the reply envelope, so every group of one
                            // reply carries the same value.
                            structTradeUMS.MessageTag = oTraderTrade.MessageTag;

                            ETraderTradeOnlineUMSGrp oTraderTradeUMSGrp = new ETraderTradeOnlineUMSGrp();
                            oTraderTradeUMSGrp = (ETraderTradeOnlineUMSGrp)oTraderTrade.lstETraderTradeOnlineUMSGrp[tradeCounter];
                            if (oTraderTradeUMSGrp != null)
                            {
                                // Uses the same 1300000000 threshold as the download branch, but
                                // only sets the flag. The institution tag memory is not synced
                                // here.
                                if (oTraderTradeUMSGrp.TransactionTag > 1300000000)
                                {
                                    structTradeUMS.IsInstTrade = true;
                                }

                                structTradeUMS.BSFlag = oTraderTradeUMSGrp.BuyOrSell;
                                structTradeUMS.FreeText1 = oTraderTradeUMSGrp.ClientId;
                                structTradeUMS.CAClass = oTraderTradeUMSGrp.CAClass;
                                structTradeUMS.OppMemberId = oTraderTradeUMSGrp.OppMemberId;
                                structTradeUMS.OppTraderId = oTraderTradeUMSGrp.OppTraderId;
                                structTradeUMS.CPCode = oTraderTradeUMSGrp.OrderTimeStamp;
                                structTradeUMS.LastQty = oTraderTradeUMSGrp.Qty;
                                structTradeUMS.Rate = oTraderTradeUMSGrp.Rate;
                                structTradeUMS.LastPx = oTraderTradeUMSGrp.Rate;
                                structTradeUMS.ScripCode = oTraderTradeUMSGrp.ScripCode;
                                structTradeUMS.TradeID = oTraderTradeUMSGrp.TradeId;
                                structTradeUMS.TransactionId = oTraderTradeUMSGrp.TransactionId;
                                structTradeUMS.OrderID = oTraderTradeUMSGrp.TransactionId; // Added for order report. To show the transaction id in Orderid column.
                                structTradeUMS.TransactionTag = oTraderTradeUMSGrp.TransactionTag;
                                structTradeUMS.OrderType = oTraderTradeUMSGrp.TransactionType;
                                structTradeUMS.Yield = oTraderTradeUMSGrp.Yield;
                                structTradeUMS.Day = Convert.ToSByte(oTraderTradeUMSGrp.Day);
                                structTradeUMS.Month = Convert.ToSByte(oTraderTradeUMSGrp.Month);
                                structTradeUMS.Year = Convert.ToUInt16(oTraderTradeUMSGrp.Year);
                                structTradeUMS.Hour = Convert.ToSByte(oTraderTradeUMSGrp.Hour);
                                structTradeUMS.Minute = Convert.ToSByte(oTraderTradeUMSGrp.Minute);
                                structTradeUMS.Second = Convert.ToSByte(oTraderTradeUMSGrp.Second);
                                structTradeUMS.ScripCode = oTraderTradeUMSGrp.ScripCode;
                            }

                            if (structTradeUMS != null)
                            {
                                // From here on the enrichment matches the download branch: master
                                // lookup, SettlNo split with its '/' requirement, and date and
                                // time formatting by trader id.
                                string TraderOrderKey = string.Format("{0}_{1}", structTradeUMS.ScripCode, structTradeUMS.TransactionId);

                                string segmentID = CommonFunctions.GetSegmentID(structTradeUMS.ScripCode);
                                if (segmentID == Segment.NEquity.ToString())
                                {
                                    GetUnderlyingInstanceDetails(ref structTradeUMS, Exchange.NSE.ToString(), segmentID);
                                }
                                else
                                {
                                    GetUnderlyingInstanceDetails(ref structTradeUMS, Exchange.ZALVITRO.ToString(), segmentID);
                                }

                                structTradeUMS.SettlNo = new string[3];
                                string settlementNo = CommonFunctions.GetSettlementNo(structTradeUMS.ScripCode);
                                if (!String.IsNullOrEmpty(settlementNo))
                                {
                                    structTradeUMS.SettlNo[0] = settlementNo.Split('/')[0];
                                    structTradeUMS.SettlNo[1] = settlementNo.Split('/')[1];
                                    structTradeUMS.SettlNo[2] = settlementNo;
                                }
                                else
                                {
                                    structTradeUMS.SettlNo[0] = string.Empty;
                                    structTradeUMS.SettlNo[1] = string.Empty;
                                    structTradeUMS.SettlNo[2] = string.Empty;
                                }

                                if (new int[] { 200, 0 }.Any(a => a == GlobalDataManager.GETInstance.TraderId))
                                {
                                    structTradeUMS.DateOnly = string.Format("{0:00}/{1:00}/{2:0000}", structTradeUMS.Day, structTradeUMS.Month, structTradeUMS.Year);
                                }
                                else
                                {
                                    structTradeUMS.TimeOnly = string.Format("{0:00}:{1:00}:{2:00}", structTradeUMS.Hour, structTradeUMS.Minute, structTradeUMS.Second);
                                    structTradeUMS.DateOnly = string.Format("{0:00}/{1:00}/{2:0000}", structTradeUMS.Day, structTradeUMS.Month, structTradeUMS.Year);
                                }

                                // Only the two extreme long values are zeroed here, so a negative
                                // dirty price or yield passes through unchanged.
                                if ((structTradeUMS.UnderlyingDirtyPrice == long.MinValue) || (structTradeUMS.UnderlyingDirtyPrice == long.MaxValue))
                                {
                                    structTradeUMS.UnderlyingDirtyPrice = 0;
                                }

                                if ((structTradeUMS.Yield == long.MinValue) || (structTradeUMS.Yield == long.MaxValue))
                                {
                                    structTradeUMS.Yield = 0;
                                }

                                // Same precondition as the other branches: a null ClientId throws,
                                // and the catch then ends the reply.
                                structTradeUMS.Client = structTradeUMS.FreeText1.Trim();
                                structTradeUMS.ClientType = Enum.GetName(typeof(ClientTypes), structTradeUMS.CAClass);
                                structTradeUMS.MemberID = Convert.ToInt16(GlobalDataManager.GETInstance.MemberId);
                            }
                        }
                    }
                }
                else if (GlobalDataManager.GETInstance.Role.ToLower() == ControllerType.Admin.ToString().ToLower() && state == ControllerType.Controller.ToString())
                {
                    // The admin download branch copies more fields than the trader ones:
                    // custodian, fillers, location, settlement number, timestamp string, trader
                    // id, sequence number and partition id. Date and time are taken from the
                    // timestamp string, not from separate numeric fields.
                    EAdminTradeUMS oAdminTrade = new EAdminTradeUMS();
                    oAdminTrade = (oEBaseTradeReply as EAdminTradeUMS);
                    if (oAdminTrade != null && oAdminTrade.lstEAdminTradeDetailUMSGrp != null && oAdminTrade.lstEAdminTradeDetailUMSGrp.Count > 0)
                    {
                        int tradesCount = oAdminTrade.lstEAdminTradeDetailUMSGrp.Count;
                        for (int tradeCounter = 0; tradeCounter < tradesCount; tradeCounter++)
                        {
                            structTradeUMS = new TradeUMS();

                            // As in the online trader branch, every record of this reply shares
                            // the reply-level MessageTag.
                            structTradeUMS.MessageTag = oAdminTrade.MessageTag;

                            EAdminTradeDetailUMSGrp oAdminTradeDetailUMSGrp = new EAdminTradeDetailUMSGrp();
                            oAdminTradeDetailUMSGrp = (EAdminTradeDetailUMSGrp)oAdminTrade.lstEAdminTradeDetailUMSGrp[tradeCounter];

                            if (oAdminTradeDetailUMSGrp != null)
                            {
                                structTradeUMS.BSFlag = oAdminTradeDetailUMSGrp.BuyOrSell;
                                structTradeUMS.FreeText1 = oAdminTradeDetailUMSGrp.ClientId;
                                structTradeUMS.CAClass = oAdminTradeDetailUMSGrp.CAClass;
                                structTradeUMS.Custodian = oAdminTradeDetailUMSGrp.Custodian;
                                // A dirty price of 0 or below is stored as 0 already at copy time,
                                // before the sentinel check further down.
                                if (oAdminTradeDetailUMSGrp.DirtyPrice > 0)
                                {
                                    structTradeUMS.UnderlyingDirtyPrice = oAdminTradeDetailUMSGrp.DirtyPrice;
                                }
                                else
                                {
                                    structTradeUMS.UnderlyingDirtyPrice = 0;
                                }

                                structTradeUMS.Filler1 = oAdminTradeDetailUMSGrp.Filler1;
                                structTradeUMS.Filler2 = oAdminTradeDetailUMSGrp.Filler2;
                                structTradeUMS.Filler3 = oAdminTradeDetailUMSGrp.Filler3;
                                structTradeUMS.Filler4 = oAdminTradeDetailUMSGrp.Filler4;
                                structTradeUMS.SenderLocationID = oAdminTradeDetailUMSGrp.LocationId;
                                structTradeUMS.OppMemberId = oAdminTradeDetailUMSGrp.OppMemberId;
                                structTradeUMS.OppTraderId = oAdminTradeDetailUMSGrp.OppTraderId;
                                structTradeUMS.CPCode = oAdminTradeDetailUMSGrp.OrderTimeStamp;
                                structTradeUMS.LastQty = oAdminTradeDetailUMSGrp.Qty;
                                structTradeUMS.Rate = oAdminTradeDetailUMSGrp.Rate;
                                structTradeUMS.LastPx = oAdminTradeDetailUMSGrp.Rate;
                                structTradeUMS.ScripCode = oAdminTradeDetailUMSGrp.ScripCode;
                                structTradeUMS.TradeSettlNo = oAdminTradeDetailUMSGrp.SettlementNo;
                                // The timestamp string is split on ':' below to build DateOnly and
                                // TimeOnly.
                                structTradeUMS.DateTime = oAdminTradeDetailUMSGrp.TimeStamp;
                                structTradeUMS.TradeID = oAdminTradeDetailUMSGrp.TradeId;
                                structTradeUMS.TraderId = oAdminTradeDetailUMSGrp.TraderId;
                                structTradeUMS.TransactionId = oAdminTradeDetailUMSGrp.TransactionId;
                                structTradeUMS.OrderID = oAdminTradeDetailUMSGrp.TransactionId; // Added for order report. To show the transaction id in Orderid column.
                                structTradeUMS.TransactionTag = oAdminTradeDetailUMSGrp.TransactionTag;
                                structTradeUMS.OrderType = oAdminTradeDetailUMSGrp.TransactionType;
                                // Yield gets the same treatment as the dirty price: values of 0 or
                                // below become 0 here.
                                if (oAdminTradeDetailUMSGrp.Yield > 0)
                                {
                                    structTradeUMS.Yield = oAdminTradeDetailUMSGrp.Yield;
                                }
                                else
                                {
                                    structTradeUMS.Yield = 0;
                                }

                                structTradeUMS.SequenceNo = oAdminTradeDetailUMSGrp.SequenceNo;
                                structTradeUMS.PartitionID = oAdminTradeDetailUMSGrp.PartitionID;
                            }

                            if (structTradeUMS != null)
                            {
                                string TraderOrderKey = string.Format("{0}_{1}", structTradeUMS.ScripCode, structTradeUMS.TransactionId);

                                string segmentID = CommonFunctions.GetSegmentID(structTradeUMS.ScripCode);
                                if (segmentID == Segment.NEquity.ToString())
                                {
                                    GetUnderlyingInstanceDetails(ref structTradeUMS, Exchange.NSE.ToString(), segmentID);
                                }
                                else
                                {
                                    GetUnderlyingInstanceDetails(ref structTradeUMS, Exchange.ZALVITRO.ToString(), segmentID);
                                }

                                structTradeUMS.SettlNo = new string[3];
                                string settlementNo = CommonFunctions.GetSettlementNo(structTradeUMS.ScripCode);
                                if (!String.IsNullOrEmpty(settlementNo))
                                {
                                    structTradeUMS.SettlNo[0] = settlementNo.Split('/')[0];
                                    structTradeUMS.SettlNo[1] = settlementNo.Split('/')[1];
                                    structTradeUMS.SettlNo[2] = settlementNo;
                                }
                                else
                                {
                                    structTradeUMS.SettlNo[0] = string.Empty;
                                    structTradeUMS.SettlNo[1] = string.Empty;
                                    structTradeUMS.SettlNo[2] = string.Empty;
                                }

                                // Both arms do the same thing. The timestamp is split on ':',
                                // element 0 becomes DateOnly, and elements 1 to 3 are joined as
                                // the time. The "00" patterns do not pad string arguments, so the
                                // parts are copied unchanged: a timestamp of "d:9:05:07" gives
                                // TimeOnly "9:05:07". Fewer than four parts throw
                                // IndexOutOfRangeException, and a null timestamp throws
                                // NullReferenceException. Either one ends the reply in the catch.
                                if (new int[] { 200, 0 }.Any(a => a == GlobalDataManager.GETInstance.TraderId))
                                {
                                    string[] arrStampDateTime = structTradeUMS.DateTime.Split(':');
                                    structTradeUMS.DateOnly = arrStampDateTime[0];
                                    structTradeUMS.TimeOnly = string.Format("{0:00}:{1:00}:{2:00}", arrStampDateTime[1], arrStampDateTime[2], arrStampDateTime[3]);
                                }
                                else
                                {
                                    string[] arrStampDateTime = structTradeUMS.DateTime.Split(':');
                                    structTradeUMS.DateOnly = arrStampDateTime[0];
                                    structTradeUMS.TimeOnly = string.Format("{0:00}:{1:00}:{2:00}", arrStampDateTime[1], arrStampDateTime[2], arrStampDateTime[3]);
                                }

                                // Values of 0 or below were already zeroed at copy time, so of the
                                // two sentinels only long.MaxValue can still match here.
                                if ((structTradeUMS.UnderlyingDirtyPrice == long.MinValue) || (structTradeUMS.UnderlyingDirtyPrice == long.MaxValue))
                                {
                                    structTradeUMS.UnderlyingDirtyPrice = 0;
                                }

                                if ((structTradeUMS.Yield == long.MinValue) || (structTradeUMS.Yield == long.MaxValue))
                                {
                                    structTradeUMS.Yield = 0;
                                }

                                structTradeUMS.Client = structTradeUMS.FreeText1.Trim();
                                structTradeUMS.ClientType = Enum.GetName(typeof(ClientTypes), structTradeUMS.CAClass);
                                structTradeUMS.MemberID = Convert.ToInt16(GlobalDataManager.GETInstance.MemberId);

                                // Admin download trades of type "OL" go to odd-lot memory and the
                                // trade log the same way as trader download trades.
                                if (structTradeUMS.OrderType == "OL")
                                {
                                    CommonFunctions.ScreenUpdate(() =>
                                    {
                                    MainWindowVM.AddOddLotUMSInMemory.Add(structTradeUMS);
                                    MainWindowVM.WriteLogFiles("Trade", structTradeUMS, null, null);
                                    });
                                }
                            }
                        }
                    }
                }
                else if (GlobalDataManager.GETInstance.Role.ToLower() == ControllerType.Admin.ToString().ToLower() && state == ControllerType.ControllerOnline.ToString())
                {
                    // The admin online branch follows the admin download branch step for step,
                    // reading EAdminTradeOnlineUMS and its online detail groups.
                    EAdminTradeOnlineUMS oAdminTrade = new EAdminTradeOnlineUMS();
                    oAdminTrade = (oEBaseTradeReply as EAdminTradeOnlineUMS);
                    if (oAdminTrade != null && oAdminTrade.lstEAdminTradeDetailOnlineUMSGrp != null && oAdminTrade.lstEAdminTradeDetailOnlineUMSGrp.Count > 0)
                    {
                        int tradesCount = oAdminTrade.lstEAdminTradeDetailOnlineUMSGrp.Count;
                        for (int tradeCounter = 0; tradeCounter < tradesCount; tradeCounter++)
                        {
                            structTradeUMS = new TradeUMS();

                            structTradeUMS.MessageTag = oAdminTrade.MessageTag;

                            EAdminTradeDetailOnlineUMSGrp oAdminTradeDetailUMSGrp = new EAdminTradeDetailOnlineUMSGrp();
                            oAdminTradeDetailUMSGrp = (EAdminTradeDetailOnlineUMSGrp)oAdminTrade.lstEAdminTradeDetailOnlineUMSGrp[tradeCounter];

                            if (oAdminTradeDetailUMSGrp != null)
                            {
                                structTradeUMS.BSFlag = oAdminTradeDetailUMSGrp.BuyOrSell;
                                structTradeUMS.FreeText1 = oAdminTradeDetailUMSGrp.ClientId;
                                structTradeUMS.CAClass = oAdminTradeDetailUMSGrp.CAClass;
                                structTradeUMS.Custodian = oAdminTradeDetailUMSGrp.Custodian;
                                // Same copy-time floor as the admin download branch: any dirty
                                // price of 0 or below is stored as 0.
                                if (oAdminTradeDetailUMSGrp.DirtyPrice > 0)
                                {
                                    structTradeUMS.UnderlyingDirtyPrice = oAdminTradeDetailUMSGrp.DirtyPrice;
                                }
                                else
                                {
                                    structTradeUMS.UnderlyingDirtyPrice = 0;
                                }

                                structTradeUMS.Filler1 = oAdminTradeDetailUMSGrp.Filler1;
                                structTradeUMS.Filler2 = oAdminTradeDetailUMSGrp.Filler2;
                                structTradeUMS.Filler3 = oAdminTradeDetailUMSGrp.Filler3;
                                structTradeUMS.Filler4 = oAdminTradeDetailUMSGrp.Filler4;
                                structTradeUMS.SenderLocationID = oAdminTradeDetailUMSGrp.LocationId;
                                structTradeUMS.OppMemberId = oAdminTradeDetailUMSGrp.OppMemberId;
                                structTradeUMS.OppTraderId = oAdminTradeDetailUMSGrp.OppTraderId;
                                structTradeUMS.CPCode = oAdminTradeDetailUMSGrp.OrderTimeStamp;
                                structTradeUMS.LastQty = oAdminTradeDetailUMSGrp.Qty;
                                structTradeUMS.Rate = oAdminTradeDetailUMSGrp.Rate;
                                structTradeUMS.LastPx = oAdminTradeDetailUMSGrp.Rate;
                                structTradeUMS.ScripCode = oAdminTradeDetailUMSGrp.ScripCode;
                                structTradeUMS.TradeSettlNo = oAdminTradeDetailUMSGrp.SettlementNo;
                                // This timestamp must have at least four ':'-separated parts for
                                // the time formatting below to succeed.
                                structTradeUMS.DateTime = oAdminTradeDetailUMSGrp.TimeStamp;
                                structTradeUMS.TradeID = oAdminTradeDetailUMSGrp.TradeId;
                                structTradeUMS.TraderId = oAdminTradeDetailUMSGrp.TraderId;
                                structTradeUMS.TransactionId = oAdminTradeDetailUMSGrp.TransactionId;
                                structTradeUMS.OrderID = oAdminTradeDetailUMSGrp.TransactionId; // Added for order report. To show the transaction id in Orderid column.
                                structTradeUMS.TransactionTag = oAdminTradeDetailUMSGrp.TransactionTag;
                                structTradeUMS.OrderType = oAdminTradeDetailUMSGrp.TransactionType;

                                if (oAdminTradeDetailUMSGrp.Yield > 0)
                                {
                                    structTradeUMS.Yield = oAdminTradeDetailUMSGrp.Yield;
                                }
                                else
                                {
                                    structTradeUMS.Yield = 0;
                                }

                                structTradeUMS.SequenceNo = oAdminTradeDetailUMSGrp.SequenceNo;
                                structTradeUMS.PartitionID = oAdminTradeDetailUMSGrp.PartitionID;
                            }

                            if (structTradeUMS != null)
                            {
                                string TraderOrderKey = string.Format("{0}_{1}", structTradeUMS.ScripCode, structTradeUMS.TransactionId);

                                string segmentID = CommonFunctions.GetSegmentID(structTradeUMS.ScripCode);
                                if (segmentID == Segment.NEquity.ToString())
                                {
                                    GetUnderlyingInstanceDetails(ref structTradeUMS, Exchange.NSE.ToString(), segmentID);
                                }
                                else
                                {
                                    GetUnderlyingInstanceDetails(ref structTradeUMS, Exchange.ZALVITRO.ToString(), segmentID);
                                }

                                structTradeUMS.SettlNo = new string[3];
                                string settlementNo = CommonFunctions.GetSettlementNo(structTradeUMS.ScripCode);
                                if (!String.IsNullOrEmpty(settlementNo))
                                {
                                    structTradeUMS.SettlNo[0] = settlementNo.Split('/')[0];
                                    structTradeUMS.SettlNo[1] = settlementNo.Split('/')[1];
                                    structTradeUMS.SettlNo[2] = settlementNo;
                                }
                                else
                                {
                                    structTradeUMS.SettlNo[0] = string.Empty;
                                    structTradeUMS.SettlNo[1] = string.Empty;
                                    structTradeUMS.SettlNo[2] = string.Empty;
                                }

                                // Formats date and time from the timestamp exactly as the admin
                                // download branch does, whatever the trader id.
                                if (new int[] { 200, 0 }.Any(a => a == GlobalDataManager.GETInstance.TraderId))
                                {
                                    string[] arrStampDateTime = structTradeUMS.DateTime.Split(':');
                                    structTradeUMS.DateOnly = arrStampDateTime[0];
                                    structTradeUMS.TimeOnly = string.Format("{0:00}:{1:00}:{2:00}", arrStampDateTime[1], arrStampDateTime[2], arrStampDateTime[3]);
                                }
                                else
                                {
                                    string[] arrStampDateTime = structTradeUMS.DateTime.Split(':');
                                    structTradeUMS.DateOnly = arrStampDateTime[0];
                                    structTradeUMS.TimeOnly = string.Format("{0:00}:{1:00}:{2:00}", arrStampDateTime[1], arrStampDateTime[2], arrStampDateTime[3]);
                                }

                                if ((structTradeUMS.UnderlyingDirtyPrice == long.MinValue) || (structTradeUMS.UnderlyingDirtyPrice == long.MaxValue))
                                {
                                    structTradeUMS.UnderlyingDirtyPrice = 0;
                                }

                                if ((structTradeUMS.Yield == long.MinValue) || (structTradeUMS.Yield == long.MaxValue))
                                {
                                    structTradeUMS.Yield = 0;
                                }

                                structTradeUMS.Client = structTradeUMS.FreeText1.Trim();
                                structTradeUMS.ClientType = Enum.GetName(typeof(ClientTypes), structTradeUMS.CAClass);
                                structTradeUMS.MemberID = Convert.ToInt16(GlobalDataManager.GETInstance.MemberId);

                                // Unlike the online trader branch, admin online "OL" trades are
                                // also sent to odd-lot memory and the trade log.
                                if (structTradeUMS.OrderType == "OL")
                                {
                                    CommonFunctions.ScreenUpdate(() =>
                                    {
                                    MainWindowVM.AddOddLotUMSInMemory.Add(structTradeUMS);
                                    MainWindowVM.WriteLogFiles("Trade", structTradeUMS, null, null);
                                    });
                                }
                            }
                        }
                    }
                }

                // Runs once after the loop, so only the returned record, the last one built, gets
                // its OppTraderId as a string.
                if (structTradeUMS != null)
                {
                    structTradeUMS.OppTraderIds = Convert.ToString(structTradeUMS.OppTraderId);
                }
            }
            catch (Exception oException)
            {
                // Errors are logged and not rethrown, so callers only see a null or partly filled
                // record, never the exception.
                ExceptionUtility.LogError(oException);
            }

            return structTradeUMS;
        }

        /// <summary>
        /// Parks a trade record under a string key in the online trade park memory. A key seen
        /// before gets the record added to its existing list unless List.Contains, which uses the
        /// element's Equals, already finds it. A new key gets a one-element list.
        /// </summary>
        public static void AddOrUpdateValueInTradeParkMemory(TradeUMS oTradeUMS, string key)
        {
            if (MemoryManager.OnlineTradesParkMemory.ContainsKey(key))
            {
                List<object> tradeList = MemoryManager.OnlineTradesParkMemory[key];
                // Prevents the same record from being added twice when it is parked again under
                // the same key.
                if (!tradeList.Contains(oTradeUMS))
                {
                    tradeList.Add(oTradeUMS);
                }
            }
            else
            {
                List<object> tradeList = new List<object>();
                tradeList.Add(oTradeUMS);
                // The update delegate returns the same new list, so the list is stored under the
                // key whether or not the key has appeared since the check above.
                MemoryManager.OnlineTradesParkMemory.AddOrUpdate(key, tradeList, (a, b) => { return tradeList; });
            }
        }
    }
}
