/*
 * Turns exchange trade records into net-position rows held in shared MemoryManager dictionaries,
 * and turns capital, suspension and reactivation notices into on-screen messages. Each position
 * handler casts its argument to TradeUMS, builds a fresh NetPosition (buy and sell quantities and
 * values, average rates, net quantity and value, break-even, realised and unrealised profit) and
 * stores it with AddOrUpdate or TryAdd under a key made from scrip, client, client type or trader.
 * Some handlers add one trade to the stored row, while those that scan
 * MemoryManager.TradeMemoryConDict rebuild the row from every stored trade for the same scrip and
 * client. Unrealised profit uses the last trade rate from the broadcast scrip-details dictionary.
 * After storing, handlers refresh shared totals and notify subscribers through the static events
 * and Action fields, and exceptions are logged rather than passed to the caller.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.Model.Trade;
using System.Windows.Documents;
// The broadcast memory of the scrips' last prices, read here under this name.
using InitEndPriceLoad = BroadcastMaster.BroadcastMasterMemory;

namespace CommonFrontEnd.Processor
{
    // The broadcast memory and the login session read under other names.
    using InitEndPriceLoad = BroadcastMaster.BroadcastMasterMemory;
    using SettingsSharedMemory2 = MarketWatch.Shared.SessionData;
    /// <summary>
    /// All members are static, so the counters, events and Action hooks are shared by every caller
    /// in the process. The handlers accept object and cast it, so passing anything other than a
    /// TradeUMS ends in a logged InvalidCastException.
    /// </summary>
    public class UMSProcessor
    {
        /// <summary>
        /// Rescales LastPx to a four-decimal fixed integer by multiplying by 10 to the power (4 −
        /// DecimalLocator). With LastPx 12345 and DecimalLocator 2 the factor is 100, giving
        /// 1234500; with DecimalLocator 6 the factor is 0.01, so 123456 becomes 1234.56 and is
        /// rounded to 1235. A conversion failure is logged and 0 is returned, so callers multiply
        /// by zero and add nothing to their values.
        /// </summary>
        public static long GetPriceValue(TradeUMS oTradeUMS)
        {
            long price = 0;
            try
            {
                // Convert.ToInt64 rounds to the nearest whole number, sending exact halves to the
                // even neighbour, and throws OverflowException for results outside the long range,
                // which lands in the catch below.
                price = Convert.ToInt64(Convert.ToDouble(oTradeUMS.LastPx) * Math.Pow(10, 4 - oTradeUMS.DecimalLocator));
            }
            catch (Exception e)
            {
                ExceptionUtility.LogError(e);
            }

            return price;
        }

        #region Events

        /// <summary>
        /// Client-wise listeners get the client id and every NetPositionCWDemoDict entry for that
        /// client; raised by ProcessNetPositionCWDemoCopy.
        /// </summary>
        public delegate void CWTradeReceivedEventHandler(string clientID, List<KeyValuePair<string, object>> Obj);
        public static event CWTradeReceivedEventHandler OnTradeReceivedCW;

        /// <summary>
        /// Scrip-wise listeners get the scrip code as text and every NetPositionSWDemoDict entry
        /// for that scrip; raised by ProcessNetPositionSWDemoCopy.
        /// </summary>
        public delegate void SWTradeReceivedEventHandler(string scripId, List<KeyValuePair<string, object>> Obj);
        public static event SWTradeReceivedEventHandler OnTradeReceivedSW;

        /// <summary>
        /// Raised by ProcessNetPositionCWSWDetailsDemoCopy with the client id and every
        /// NetPositionCWDetailsDemoDict row for that client.
        /// </summary>
        public delegate void CWSWTradeReceivedEventHandler(string clientID, List<KeyValuePair<string, object>> Obj);
        public static event CWSWTradeReceivedEventHandler OnTradeReceivedCWSWD;

        /// <summary>
        /// Raised by ProcessNetPositionSWCWDetailsDemoCopy; despite the parameter name, the first
        /// argument is the scrip code as text, followed by the NetPositionSWDetailsDemoDict rows
        /// for that scrip.
        /// </summary>
        public delegate void SWDTradeReceivedEventHandler(string clientID, List<KeyValuePair<string, object>> Obj);
        public static event SWDTradeReceivedEventHandler OnTradeReceivedSWD;

        /// <summary>
        /// Receives the trader id as text and the same trade object that was passed in; raised by
        /// ProcessTraderTradeData.
        /// </summary>
        public delegate void TraderTradeReceivedEventHandler(string traderID, object oTrade);
        public static event TraderTradeReceivedEventHandler OnTradeReceivedTrader;
        #endregion Events

        /// <summary>
        /// These hooks are plain Action fields, not events, so any code can invoke them or drop
        /// every earlier subscriber by assigning with =; the handlers here check each one for null
        /// before calling it.
        /// </summary>
        public static Action<long> OnTradeScripNetPosUpdate;
        /// <summary>
        /// Invoked by ProcessNetPositionSWDemo once its call count reaches
        /// MemoryManager.EndOfDownloadCount.
        /// </summary>
        public static Action OnTradeSWReceived;
        public static Action<long, string> OnTradeScripClientNetPosUpdate;
        public static Action<string, string> OnTradeClientNetPosUpdate;
        /// <summary>
        /// Invoked by ProcessNetPositionCWDemo under the same download-count condition, just before
        /// OnTradeCWSWReceived.
        /// </summary>
        public static Action OnTradeCWReceived;
        public static Action<string> OnTradeClientScripNetPosUpdate;
        /// <summary>
        /// Raised right after OnTradeCWReceived from ProcessNetPositionCWDemo, under the same
        /// condition.
        /// </summary>
        public static Action OnTradeCWSWReceived;
        public static Action<long> OnTradeCWSWOnlineReceived;
        public static Action<string, string> OnTradeSWCWOnlineReceived;
        /// <summary>
        /// Invoked by ProcessNetPositionSWDemo with the scrip code after every trade it accepts,
        /// without waiting for the download count.
        /// </summary>
        public static Action<long> IntimateOrderEntryNetPosition;
        /// <summary>
        /// Invoked immediately after IntimateOrderEntryNetPosition with the same scrip code.
        /// </summary>
        public static Action<long> IntimateNormalOrderEntryNetPosition;

        /// <summary>
        /// Incremented by ProcessNetPositionSWDemo for each trade that passes its guards and by
        /// ProcessNetPositionSWDemoCopy after each rebuild that completes.
        /// </summary>
        public static int TradeCount = 0;
        
        /// <summary>
        /// Counts every call of ProcessNetPositionCWDemo, including calls with a null trade or a
        /// scrip that is then dropped, because the increment comes before any check; compared with
        /// MemoryManager.EndOfDownloadCount to decide when listeners are told.
        /// </summary>
        public static int ProcessNetPositionCWDemoCount = 0;
        /// <summary>
        /// Same counting rule for ProcessNetPositionSWDemo: incremented on entry, before the cast
        /// and guards.
        /// </summary>
        public static int ProcessNetPositionSWDemoCount = 0;
        /// <summary>
        /// Each of these four flags gates one band of capital-info percentage in ProcessCapInfoUMS;
        /// a band's dialog is shown only while its flag is 0.
        /// </summary>
        public static int i070 = 0;
        public static int i7080 = 0;
        public static int i8090 = 0;
        public static int i90100 = 0;

        /// <summary>
        /// Adds one trade to the client-wise position in MemoryManager.NetPositionCWDemoDict.
        /// Values are in four-decimal fixed units from GetPriceValue times quantity, multiplier and
        /// lot value, and averages divide by those same factors to get back a scaled price. After
        /// storing, it re-sums realised and unrealised profit across the whole dictionary into
        /// MemoryManager.NetRealPL, NetUnRealPL and NetPL, then notifies client-wise listeners once
        /// the download count is reached.
        /// </summary>
        public static void ProcessNetPositionCWDemo(Object oTrade)
        {
            try
            {
                ProcessNetPositionCWDemoCount++;
                // The new TradeUMS is replaced at once by the cast; a non-TradeUMS argument throws
                // InvalidCastException here, which is logged, while a null argument passes the
                // cast and is stopped by the check below.
                TradeUMS trade = new TradeUMS();
                trade = (TradeUMS)oTrade;

                if (trade != null)
                {
                        #region
                        NetPosition objnetPosition = new NetPosition();

                        string traderID = Convert.ToString(trade.TraderId);
                        string clientID = trade.Client;
                        string clientType = trade.ClientType;
                        long scripCode = trade.ScripCode;

                        string key = string.Empty;
                        string keyTrade = string.Empty;

                        // Trades on scrips absent from objScripMasterDictAll are dropped without
                        // logging; the call has already been counted.
                        if (!MasterSharedMemory.objScripMasterDictAll.ContainsKey(scripCode))
                        {
                            return;
                        }
                        // Only scrips whose master entry has statergyID -1 continue; any other
                        // value drops the trade here.
                        if (MasterSharedMemory.objScripMasterDictAll[scripCode].statergyID != -1)
                        {
                            return;
                        }

                        // The key decides what a row aggregates: a branch manager gets one row per
                        // trader and scrip, e.g. "501_500112", and a dealer or dealer admin one
                        // row per client, client type and scrip, e.g. "CL1_T1_500112". For any
                        // other role keyTrade stays empty, so all such trades share the single
                        // empty key. Role is lower-cased before comparing, and a null Role throws,
                        // so the trade is logged and not stored.
                        if (SettingsSharedMemory2.GETInstance.Role.ToLower() == "branchmanager")
                            keyTrade = string.Format("{0}_{1}", traderID, scripCode);

                        else if (SettingsSharedMemory2.GETInstance.Role.ToLower() == "dealer" || SettingsSharedMemory2.GETInstance.Role.ToLower() == "dealeradmin")
                            keyTrade = string.Format("{0}_{1}_{2}", clientID, clientType, scripCode);

                        // key is taken from the trade's trader id when the session trader id
                        // prints as "0" or "LastQty", and from the client id otherwise.
                        if (new string[]
                        {
                            "0",
                            "LastQty"
                        }.Any(s => s == SettingsSharedMemory2.GETInstance.TraderId.ToString()))
                        {
                            key = string.Format("{0}", traderID);
                        }
                        else
                        {
                            key = string.Format("{0}", clientID);
                        }

                        // Identity fields are copied from the current trade on every call, so
                        // under a branch-manager key the stored client id is that of the latest
                        // trade.
                        objnetPosition.ScripCode = scripCode;
                        objnetPosition.ClientId = clientID;
                        objnetPosition.ClientType = clientType;
                        objnetPosition.TraderId = traderID;
                        objnetPosition.ScripName = trade.ScripName;
                        objnetPosition.ScripId = trade.ScripID;
                        objnetPosition.ISINNum = trade.ISIN;

                        // The settlement type is read from objMastertxtDictBaseZALVITRO only when a
                        // settlement number exists. A scrip with a settlement number but no entry
                        // in that dictionary throws here, and the whole trade is lost to the
                        // catch.
                        objnetPosition.SettlementNo = CommonFunctions.GetSettlementNo(objnetPosition.ScripCode);
                        if (!string.IsNullOrEmpty(objnetPosition.SettlementNo))
                        {
                            string tempSettType = Convert.ToString(MasterSharedMemory.objMastertxtDictBaseZALVITRO[scripCode].SettlementType);
                            // Settlement type "1" maps to "T + 0" and "2" to "T + 1"; any other
                            // value leaves SettlementType unset.
                            if (tempSettType == "1")
                                objnetPosition.SettlementType = "T + 0";
                            else if (tempSettType == "2")
                                objnetPosition.SettlementType = "T + 1";
                        }

                        // With an existing row, a new row is built from the old one plus this
                        // trade and then replaces it; the stored object is not modified in place.
                        if (MemoryManager.NetPositionCWDemoDict.ContainsKey(keyTrade))
                        {
                            // Values are stored as object, so each read casts back to NetPosition.
                            NetPosition Scrip_Existing_Position = (NetPosition)MemoryManager.NetPositionCWDemoDict[keyTrade];
                            #region

                            // A buy adds price value × LastQty × QuantityMultiplier × lot value to
                            // BuyValue. Example: stored BuyValue 12,345,000 for 10 units, new buy
                            // of 10 at 1,250,000 with multiplier and lot value 1: BuyValue becomes
                            // 24,845,000, BuyQty 20, AvgBuyRate 1,242,250.
                            if (trade.BSFlag == "B")
                            {
                                objnetPosition.BuyValue = Scrip_Existing_Position.BuyValue + (GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode))));

                                objnetPosition.BuyQty = Convert.ToInt32(Scrip_Existing_Position.BuyQty + trade.LastQty);
                                // The average divides by total quantity times the same multiplier
                                // and lot value, which undoes the factors in BuyValue and leaves a
                                // four-decimal scaled price.
                                objnetPosition.AvgBuyRate = objnetPosition.BuyValue / (objnetPosition.BuyQty * trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode));

                                // The sell side is carried over unchanged so the replacement row
                                // keeps it.
                                objnetPosition.SellQty = Scrip_Existing_Position.SellQty;
                                objnetPosition.SellValue = Scrip_Existing_Position.SellValue;
                                objnetPosition.AvgSellRate = Scrip_Existing_Position.AvgSellRate;


                                // GrossPurchase grows by the same amount as BuyValue, so in this
                                // method the two move together on buys.
                                objnetPosition.GrossPurchase = Scrip_Existing_Position.GrossPurchase + (GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode))));
                                objnetPosition.GrossSell = Scrip_Existing_Position.GrossSell;
                            }

                            // A flag other than "B" or "S" runs neither branch, so the replacement
                            // row has zero quantities and values on both sides.
                            if (trade.BSFlag == "S")
                            {
                                // Mirror of the buy branch: SellValue and SellQty grow,
                                // AvgSellRate is recomputed, and the buy side and GrossPurchase
                                // are copied.
                                objnetPosition.SellValue = Scrip_Existing_Position.SellValue + (GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode))));
                                objnetPosition.SellQty = Convert.ToInt32(Scrip_Existing_Position.SellQty + trade.LastQty);
                                objnetPosition.AvgSellRate = objnetPosition.SellValue / (objnetPosition.SellQty * trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode));

                                objnetPosition.BuyQty = Scrip_Existing_Position.BuyQty;
                                objnetPosition.BuyValue = Scrip_Existing_Position.BuyValue;
                                objnetPosition.AvgBuyRate = Scrip_Existing_Position.AvgBuyRate;

                                objnetPosition.GrossSell = Scrip_Existing_Position.GrossSell + (GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode))));
                                objnetPosition.GrossPurchase = Scrip_Existing_Position.GrossPurchase;
                            }

                            // Net figures come from the running totals, not from this trade: 20
                            // bought and 5 sold gives NetQty 15, and NetValue is BuyValue minus
                            // SellValue in the same scaled units.
                            objnetPosition.NetQty = objnetPosition.BuyQty - objnetPosition.SellQty;
                            objnetPosition.NetValue = Convert.ToInt64(objnetPosition.BuyValue - objnetPosition.SellValue);

                            // BEP is NetValue per net unit; a flat position skips it, which avoids
                            // dividing by zero and leaves BEP at its default.
                            if (objnetPosition.NetQty != 0)
                            {
                                objnetPosition.BEP = Convert.ToInt64(objnetPosition.NetValue / objnetPosition.NetQty);
                            }

                            // Calculate RealPL
                            // If "Sell Qty >0 & Buy Qty >0" then

                            if ((objnetPosition.SellQty > 0) && (objnetPosition.BuyQty > 0))
                            {
                                // qty ends as the smaller of the two quantities; when they are
                                // equal both ifs assign the same number.
                                int qty = 0;
                                if (objnetPosition.BuyQty <= objnetPosition.SellQty)
                                    qty = objnetPosition.BuyQty;
                                if (objnetPosition.BuyQty >= objnetPosition.SellQty)
                                    qty = objnetPosition.SellQty;                                

                                // Averages are divided by 10^4 into plain prices, the spread is
                                // multiplied by the matched quantity and factors and rounded to a
                                // whole number, then scaled back by 10000. Example: AvgSellRate
                                // 1,250,000 and AvgBuyRate 1,232,500 with qty 10 give (125.00 −
                                // 123.25) × 10 = 17.5, rounded to 18 and stored as 180,000.
                                long RealPL = Convert.ToInt64(((objnetPosition.AvgSellRate / Math.Pow(10, 4)) -
                                    (objnetPosition.AvgBuyRate / Math.Pow(10, 4))) *
                                    qty * trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode));

                                objnetPosition.RealPL = (RealPL) * 10000;
                            }
                            // Unrealised profit is computed only when the broadcast scrip-details
                            // dictionary has this scrip; otherwise UnRealPL keeps its default.
                            // Convert.ToInt32 on the scrip code throws OverflowException for codes
                            // beyond the int range.
                            if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Count > 0 && BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(objnetPosition.ScripCode)))
                            {
                                // Here the multiplier comes from the scrip master, while the
                                // realised figure above uses the trade's own QuantityMultiplier.
                                long quantityMul = SharedMemories.MasterSharedMemory.objScripMasterDictAll[objnetPosition.ScripCode].QuantityMultiplier;
                                int precision = SharedMemories.MasterSharedMemory.objScripMasterDictAll[objnetPosition.ScripCode].Precision;
                                string currentTradeRate = "0";

                                // Until the scrip has at least one trade, currentTradeRate stays
                                // "0" and ltp is 0. When trades exist the rate is formatted using
                                // the master precision: 4 picks the four-decimal pattern, any
                                // other value the two-decimal one.
                                if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].NoOfTrades_l > 0)
                                {
                                    if (precision == 4)
                                    {
                                        currentTradeRate = string.Format("{0:0.0000}", CommonFunctions.DisplayInDecimalFormat(
                                                   BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision) == "0" ? "0" : CommonFunctions.DisplayInDecimalFormat(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision));

                                    }
                                    else
                                    {
                                        currentTradeRate = string.Format("{0:0.00}", CommonFunctions.DisplayInDecimalFormat(
                                                   BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision) == "0" ? "0" : CommonFunctions.DisplayInDecimalFormat(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision));

                                    }
                                }
                                double ltp = 0;
                                ltp = Convert.ToDouble(currentTradeRate);

                                // A long position is valued against the last price: (ltp −
                                // AvgBuyRate / 10^4) × NetQty × multiplier × lot value, rounded,
                                // then scaled by 10000. Example: ltp 126.00, AvgBuyRate 1,232,500,
                                // NetQty 2, factors 1: (126 − 123.25) × 2 = 5.5, rounded to 6,
                                // stored as 60,000.
                                if (objnetPosition.NetQty > 0)
                                {
                                    long UnRealPL = Convert.ToInt64(((ltp - (objnetPosition.AvgBuyRate
                                            / Math.Pow(10, 4)))) * objnetPosition.NetQty * quantityMul * CommonFunctions.GetTradableLotValue(objnetPosition.ScripCode));
                                    objnetPosition.UnRealPL = UnRealPL * 10000;
                                }
                                else if (objnetPosition.NetQty < 0)
                                {
                                    // A short position uses (AvgSellRate / 10^4 − ltp) times the
                                    // absolute net units. Example: AvgSellRate 1,250,000, ltp
                                    // 124.50, NetQty −4, factors 1: 0.5 × 4 = 2, stored as 20,000.
                                    long UnRealPL = Convert.ToInt64(((objnetPosition.AvgSellRate / Math.Pow(10, 4))
                                            - ltp) * (Math.Abs(objnetPosition.NetQty * quantityMul * CommonFunctions.GetTradableLotValue(objnetPosition.ScripCode))));
                                    objnetPosition.UnRealPL = UnRealPL * 10000;
                                }
                            }

                            // NetPL is realised plus unrealised, both in ×10000 units; either part
                            // stays at its default when its condition above is not met.
                            objnetPosition.NetPL = objnetPosition.RealPL + objnetPosition.UnRealPL;

                            // The update delegate ignores the old value, so the row built here
                            // replaces whatever is stored under the key.
                            MemoryManager.NetPositionCWDemoDict.AddOrUpdate(keyTrade, objnetPosition,
                                    (k, oldValue) => objnetPosition); //Item param is the new value for the key you want
                            #endregion
                        }
                        else
                        {
                            // First trade for this key: the row starts from this trade alone, so
                            // the average equals this trade's price value. Example: buy 10 at
                            // 1,232,500 with factors 1 gives BuyValue 12,325,000, BuyQty 10,
                            // AvgBuyRate 1,232,500.
                            if (trade.BSFlag == "B")
                            {
                                objnetPosition.BuyValue = GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode)));
                                objnetPosition.BuyQty = Convert.ToInt32(trade.LastQty);
                                objnetPosition.AvgBuyRate = objnetPosition.BuyValue / (objnetPosition.BuyQty * trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode));
                                objnetPosition.GrossPurchase += GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode)));
                            }
                            if (trade.BSFlag == "S")
                            {
                                objnetPosition.SellValue = GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode)));
                                objnetPosition.SellQty = Convert.ToInt32(trade.LastQty);
                                objnetPosition.AvgSellRate = objnetPosition.SellValue / (objnetPosition.SellQty * trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode));
                                objnetPosition.GrossSell += GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode)));
                            }

                            // With a single trade only one side has quantity, so NetQty is
                            // +LastQty for a buy or −LastQty for a sell, and the realised-profit
                            // block below does not run.
                            objnetPosition.NetQty = objnetPosition.BuyQty - objnetPosition.SellQty;
                            objnetPosition.NetValue = Convert.ToInt64(objnetPosition.BuyValue - objnetPosition.SellValue);

                            if (objnetPosition.NetQty != 0)
                            {
                                objnetPosition.BEP = Convert.ToInt64(objnetPosition.NetValue / objnetPosition.NetQty);
                            }

                            // Calculate RealPL
                            // If "Sell Qty >0 & Buy Qty >0" then

                            if ((objnetPosition.SellQty > 0) && (objnetPosition.BuyQty > 0))
                            {
                                int qty = 0;
                                if (objnetPosition.BuyQty <= objnetPosition.SellQty)
                                    qty = objnetPosition.BuyQty;
                                if (objnetPosition.BuyQty >= objnetPosition.SellQty)
                                    qty = objnetPosition.SellQty;


                                long RealPL = Convert.ToInt64(((objnetPosition.AvgSellRate / Math.Pow(10, 4)) -
                                    (objnetPosition.AvgBuyRate / Math.Pow(10, 4))) *
                                    qty * trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode));
                                objnetPosition.RealPL = (RealPL) * 10000;
                            }
                            // Unrealised profit for a new row follows the same formulas as for an
                            // existing one, with one extra condition on the rate below.
                            if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Count > 0 && BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(objnetPosition.ScripCode)))
                            {
                                long quantityMul = SharedMemories.MasterSharedMemory.objScripMasterDictAll[objnetPosition.ScripCode].QuantityMultiplier;
                                int precision = SharedMemories.MasterSharedMemory.objScripMasterDictAll[objnetPosition.ScripCode].Precision;
                                string currentTradeRate = "0";

                                // Here the broadcast rate is used only when the scrip shows both a
                                // trade count and a last trade quantity above zero; otherwise ltp
                                // stays 0.
                                if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].NoOfTrades_l > 0 && BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeQty_l>0)
                                {
                                    if (precision == 4)
                                    {
                                        currentTradeRate = string.Format("{0:0.0000}", CommonFunctions.DisplayInDecimalFormat(
                                                   BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision) == "0" ? "0" : CommonFunctions.DisplayInDecimalFormat(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision));

                                    }
                                    else
                                    {
                                        currentTradeRate = string.Format("{0:0.00}", CommonFunctions.DisplayInDecimalFormat(
                                                   BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision) == "0" ? "0" : CommonFunctions.DisplayInDecimalFormat(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision));

                                    }
                                }
                                double ltp = 0;
                                ltp = Convert.ToDouble(currentTradeRate);

                                if (objnetPosition.NetQty > 0)
                                {
                                    long UnRealPL = Convert.ToInt64(((ltp - (objnetPosition.AvgBuyRate
                                            / Math.Pow(10, 4)))) * objnetPosition.NetQty * quantityMul * CommonFunctions.GetTradableLotValue(objnetPosition.ScripCode));
                                    objnetPosition.UnRealPL = UnRealPL * 10000;
                                }
                                else if (objnetPosition.NetQty < 0)
                                {
                                    long UnRealPL = Convert.ToInt64(((objnetPosition.AvgSellRate / Math.Pow(10, 4))
                                            - ltp) * (Math.Abs(objnetPosition.NetQty * quantityMul * CommonFunctions.GetTradableLotValue(objnetPosition.ScripCode))));
                                    objnetPosition.UnRealPL = UnRealPL * 10000;
                                }
                            }

                            objnetPosition.NetPL = objnetPosition.RealPL + objnetPosition.UnRealPL;
                            // TryAdd stores the row only if the key is still absent at that
                            // moment; otherwise it returns false and this row is not stored.
                            MemoryManager.NetPositionCWDemoDict.TryAdd(keyTrade, objnetPosition);
                        }

                        // Totals are re-summed over every row after each trade, so the cost grows
                        // with the number of rows; rows written into this dictionary by the
                        // rebuild handlers under other key shapes are included too.
                        MemoryManager.NetRealPL = MemoryManager.NetPositionCWDemoDict.Sum(v => ((NetPosition)v.Value).RealPL);
                        MemoryManager.NetUnRealPL = MemoryManager.NetPositionCWDemoDict.Sum(v => ((NetPosition)v.Value).UnRealPL);
                        MemoryManager.NetPL = MemoryManager.NetRealPL + MemoryManager.NetUnRealPL;

                        // Listeners are told only once this method has been called at least
                        // EndOfDownloadCount times; earlier calls update memory without notifying
                        // anyone.
                        if (ProcessNetPositionCWDemoCount >= MemoryManager.EndOfDownloadCount)
                        {

                            // OnTradeCWReceived always runs before OnTradeCWSWReceived.
                            if (OnTradeCWReceived != null)
                                OnTradeCWReceived();

                            if (OnTradeCWSWReceived != null)
                                OnTradeCWSWReceived();
                        }

                    #endregion
                }
            }
            catch (Exception ex)
            {
                // Exceptions are logged and swallowed; the dictionary keeps whatever was stored
                // before this trade.
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Adds one trade to the scrip-wise position in MemoryManager.NetPositionSWDemoDict, using
        /// the same scaled price arithmetic as ProcessNetPositionCWDemo but with keys that start
        /// with the scrip code. Besides the row it accumulates MemoryManager.TotalGrossBuyVal and
        /// TotalGrossSellVal over all trades and derives TotalNetVal and TotalGrossVal from them.
        /// It signals the order-entry hooks with the scrip code on every accepted trade and
        /// OnTradeSWReceived once the download count is reached.
        /// </summary>
        public static void ProcessNetPositionSWDemo(Object oTrade)
        {
            try
            {
                ProcessNetPositionSWDemoCount++;
                TradeUMS trade = new TradeUMS();
                // As in the client-wise handler, a wrong argument type throws here and a null
                // trade skips all work, including TradeCount.
                trade = (TradeUMS)oTrade;

                if (trade != null)
                {                    
                    {
                        #region
                        NetPosition objnetPosition = new NetPosition();

                        string traderID = Convert.ToString(trade.TraderId);
                        string clientID = trade.Client;
                        string clientType = trade.ClientType;
                        long scripCode = trade.ScripCode;

                        string key = string.Empty;
                        string keyTrade = string.Empty;

                        // Same guards as the client-wise handler: unknown scrips and master
                        // entries whose statergyID is not -1 return early, and TradeCount is then
                        // not incremented.
                        if (!MasterSharedMemory.objScripMasterDictAll.ContainsKey(scripCode))
                        {
                            return;
                        }
                        if (MasterSharedMemory.objScripMasterDictAll[scripCode].statergyID != -1)
                        {
                            return;
                        }

                        // Keys here lead with the scrip code: dealers and dealer admins get
                        // scrip_client_type, e.g. "500112_CL1_T1", and branch managers get
                        // scrip_trader, e.g. "500112_501". Other roles leave the key empty, so
                        // their trades share one row.
                        if (SettingsSharedMemory2.GETInstance.Role.ToLower() == "dealer" || SettingsSharedMemory2.GETInstance.Role.ToLower() == "dealeradmin")                        
                            keyTrade = string.Format("{0}_{1}_{2}", scripCode, clientID, clientType);
                        else if (SettingsSharedMemory2.GETInstance.Role.ToLower() == "branchmanager")                        
                            keyTrade = string.Format("{0}_{1}", scripCode, traderID);                        

                        key = string.Format("{0}", scripCode);

                        objnetPosition.ScripCode = scripCode;
                        objnetPosition.ClientId = clientID;
                        objnetPosition.ClientType = clientType;
                        objnetPosition.TraderId = traderID;
                        objnetPosition.ScripName = trade.ScripName;
                        objnetPosition.ScripId = trade.ScripID;
                        objnetPosition.ISINNum = trade.ISIN;

                        if (MemoryManager.NetPositionSWDemoDict.ContainsKey(keyTrade))
                        {
                            NetPosition Scrip_Existing_Position = (NetPosition)MemoryManager.NetPositionSWDemoDict[keyTrade];
                            #region
                            if (trade.BSFlag == "B")
                            {
                                // Quantity is updated before value here; the order does not matter
                                // because both read only the stored row and the trade.
                                objnetPosition.BuyQty = Convert.ToInt32(Scrip_Existing_Position.BuyQty + trade.LastQty);
                                objnetPosition.BuyValue = Scrip_Existing_Position.BuyValue + (GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode))));
                                objnetPosition.AvgBuyRate = objnetPosition.BuyValue / (objnetPosition.BuyQty * trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode));

                                objnetPosition.SellQty = Scrip_Existing_Position.SellQty;
                                objnetPosition.AvgSellRate = Scrip_Existing_Position.AvgSellRate;
                                objnetPosition.SellValue = Scrip_Existing_Position.SellValue;
                                // The running total gets the same amount that was added to
                                // BuyValue; it lives in MemoryManager, not in the row, so it
                                // covers every scrip and client.
                                MemoryManager.TotalGrossBuyVal += GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode)));
                            }
                            if (trade.BSFlag == "S")
                            {
                                objnetPosition.SellQty = Convert.ToInt32(Scrip_Existing_Position.SellQty + trade.LastQty);
                                objnetPosition.SellValue = Scrip_Existing_Position.SellValue + (GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode))));
                                objnetPosition.AvgSellRate = objnetPosition.SellValue / (objnetPosition.SellQty * trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode));

                                objnetPosition.BuyValue = Scrip_Existing_Position.BuyValue;
                                objnetPosition.AvgBuyRate = Scrip_Existing_Position.AvgBuyRate;
                                objnetPosition.BuyQty = Scrip_Existing_Position.BuyQty;
                                // Sell amounts accumulate in TotalGrossSellVal in the same way.
                                MemoryManager.TotalGrossSellVal += GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode)));
                            }

                            // NetValue is not taken from BuyValue − SellValue here; it is set
                            // further down from the gross figures.
                            objnetPosition.NetQty = objnetPosition.BuyQty - objnetPosition.SellQty;

                            // Calculate RealPL
                            // If "Sell Qty >0 & Buy Qty >0" then

                            if ((objnetPosition.SellQty > 0) && (objnetPosition.BuyQty > 0))
                            {
                                int qty = 0;
                                if (objnetPosition.BuyQty <= objnetPosition.SellQty)
                                    qty = objnetPosition.BuyQty;
                                if (objnetPosition.BuyQty >= objnetPosition.SellQty)
                                    qty = objnetPosition.SellQty;

                                long RealPL = Convert.ToInt64(((objnetPosition.AvgSellRate / Math.Pow(10, 4)) -
                                    (objnetPosition.AvgBuyRate / Math.Pow(10, 4))) *
                                    qty * trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode));
                                objnetPosition.RealPL = (RealPL) * 10000;
                            }

                            if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Count > 0 && BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(objnetPosition.ScripCode)))
                            {
                                long quantityMul = SharedMemories.MasterSharedMemory.objScripMasterDictAll[objnetPosition.ScripCode].QuantityMultiplier;
                                int precision = SharedMemories.MasterSharedMemory.objScripMasterDictAll[objnetPosition.ScripCode].Precision;
                                string currentTradeRate = "0";

                                // In this existing-row branch only the trade count is checked
                                // before using the broadcast rate, not the last trade quantity.
                                if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].NoOfTrades_l > 0)
                                {
                                    if (precision == 4)
                                    {
                                        currentTradeRate = string.Format("{0:0.0000}", CommonFunctions.DisplayInDecimalFormat(
                                                   BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision) == "0" ? "0" : CommonFunctions.DisplayInDecimalFormat(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision));

                                    }
                                    else
                                    {
                                        currentTradeRate = string.Format("{0:0.00}", CommonFunctions.DisplayInDecimalFormat(
                                                   BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision) == "0" ? "0" : CommonFunctions.DisplayInDecimalFormat(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision));

                                    }
                                }
                                double ltp = 0;
                                ltp = Convert.ToDouble(currentTradeRate);

                                if (objnetPosition.NetQty > 0)
                                {
                                    long UnRealPL = Convert.ToInt64(((ltp - (objnetPosition.AvgBuyRate
                                            / Math.Pow(10, 4)))) * objnetPosition.NetQty * quantityMul * CommonFunctions.GetTradableLotValue(objnetPosition.ScripCode));
                                    objnetPosition.UnRealPL = UnRealPL * 10000;
                                }
                                else if (objnetPosition.NetQty < 0)
                                {
                                    long UnRealPL = Convert.ToInt64(((objnetPosition.AvgSellRate / Math.Pow(10, 4))
                                            - ltp) * (Math.Abs(objnetPosition.NetQty * quantityMul * CommonFunctions.GetTradableLotValue(objnetPosition.ScripCode))));
                                    objnetPosition.UnRealPL = UnRealPL * 10000;
                                }
                            }

                            objnetPosition.NetPL = objnetPosition.RealPL + objnetPosition.UnRealPL;

                            // Calculate GrsPurchase & GrsSell
                            objnetPosition.GrossPurchase = objnetPosition.AvgBuyRate * objnetPosition.BuyQty;
                            // Gross figures here are average rate times plain quantity, without
                            // the multiplier and lot value that BuyValue includes. Example: lot
                            // value 5, 10 bought at 1,232,500: BuyValue 61,625,000 but
                            // GrossPurchase 12,325,000.
                            objnetPosition.GrossSell = objnetPosition.AvgSellRate * objnetPosition.SellQty;

                            // NetValue is gross purchase minus gross sell, rounded to long.
                            objnetPosition.NetValue = Convert.ToInt64(objnetPosition.GrossPurchase - objnetPosition.GrossSell);

                            // TotalGrossSell on the row mirrors this row's GrossSell only; it is
                            // not a total across rows.
                            objnetPosition.TotalGrossSell = objnetPosition.GrossSell;
                            MemoryManager.NetPositionSWDemoDict.AddOrUpdate(keyTrade, objnetPosition,
                                (k, oldValue) => objnetPosition); //Item param is the new value for the key you want

                            #endregion
                        }
                        else
                        {
                            // AvgBuyRate divides by LastQty and the factors directly, which equals
                            // dividing by BuyQty because BuyQty is set to LastQty on the next
                            // line.
                            if (trade.BSFlag == "B")
                            {
                                objnetPosition.BuyValue = GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode)));
                                objnetPosition.AvgBuyRate = objnetPosition.BuyValue / (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode)));
                                objnetPosition.BuyQty = Convert.ToInt32(trade.LastQty);
                                // The first trade of a key also counts toward the process-wide
                                // gross totals.
                                MemoryManager.TotalGrossBuyVal += GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode)));
                            }
                            if (trade.BSFlag == "S")
                            {
                                objnetPosition.SellValue = GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode)));
                                objnetPosition.AvgSellRate = objnetPosition.SellValue / (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode)));
                                objnetPosition.SellQty = Convert.ToInt32(trade.LastQty);
                                MemoryManager.TotalGrossSellVal += GetPriceValue(trade) * (trade.LastQty * (trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode)));
                            }

                            objnetPosition.NetQty = objnetPosition.BuyQty - objnetPosition.SellQty;                            

                            // Calculate RealPL
                            // If "Sell Qty >0 & Buy Qty >0" then

                            if ((objnetPosition.SellQty > 0) && (objnetPosition.BuyQty > 0))
                            {
                                int qty = 0;
                                if (objnetPosition.BuyQty <= objnetPosition.SellQty)
                                    qty = objnetPosition.BuyQty;
                                if (objnetPosition.BuyQty >= objnetPosition.SellQty)
                                    qty = objnetPosition.SellQty;                                

                                long RealPL = Convert.ToInt64(((objnetPosition.AvgSellRate / Math.Pow(10, 4)) -
                                    (objnetPosition.AvgBuyRate / Math.Pow(10, 4))) *
                                    qty * trade.QuantityMultiplier * CommonFunctions.GetTradableLotValue(trade.ScripCode));
                                objnetPosition.RealPL = (RealPL) * 10000;
                            }
                            // Unrealised profit for a new scrip-wise row uses the same rate lookup
                            // as the existing-row branch, checking only the trade count.
                            if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.Count > 0 && BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(objnetPosition.ScripCode)))
                            {
                                long quantityMul = SharedMemories.MasterSharedMemory.objScripMasterDictAll[objnetPosition.ScripCode].QuantityMultiplier;
                                int precision = SharedMemories.MasterSharedMemory.objScripMasterDictAll[objnetPosition.ScripCode].Precision;
                                string currentTradeRate = "0";

                                if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].NoOfTrades_l > 0)
                                {
                                    if (precision == 4)
                                    {
                                        currentTradeRate = string.Format("{0:0.0000}", CommonFunctions.DisplayInDecimalFormat(
                                                   BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision) == "0" ? "0" : CommonFunctions.DisplayInDecimalFormat(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision));

                                    }
                                    else
                                    {
                                        currentTradeRate = string.Format("{0:0.00}", CommonFunctions.DisplayInDecimalFormat(
                                                   BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision) == "0" ? "0" : CommonFunctions.DisplayInDecimalFormat(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].LastTradeRate_l, precision));

                                    }
                                }
                                double ltp = 0;
                                ltp = Convert.ToDouble(currentTradeRate);

                                if (objnetPosition.NetQty > 0)
                                {
                                    long UnRealPL = Convert.ToInt64(((ltp - (objnetPosition.AvgBuyRate
                                            / Math.Pow(10, 4)))) * objnetPosition.NetQty * quantityMul * CommonFunctions.GetTradableLotValue(objnetPosition.ScripCode));
                                    objnetPosition.UnRealPL = UnRealPL * 10000;
                                }
                                else if (objnetPosition.NetQty < 0)
                                {
                                    long UnRealPL = Convert.ToInt64(((objnetPosition.AvgSellRate / Math.Pow(10, 4))
                                            - ltp) * (Math.Abs(objnetPosition.NetQty * quantityMul * CommonFunctions.GetTradableLotValue(objnetPosition.ScripCode))));
                                    objnetPosition.UnRealPL = UnRealPL * 10000;
                                }
                            }

                            objnetPosition.NetPL = objnetPosition.RealPL + objnetPosition.UnRealPL;

                            // Calculate GrsPurchase & GrsSell
                            objnetPosition.GrossPurchase = objnetPosition.AvgBuyRate * objnetPosition.BuyQty;
                            objnetPosition.GrossSell = objnetPosition.AvgSellRate * objnetPosition.SellQty;

                            objnetPosition.NetValue = Convert.ToInt64(objnetPosition.GrossPurchase - objnetPosition.GrossSell);                            

                            objnetPosition.TotalGrossSell = objnetPosition.GrossSell;
                            // TryAdd returns false without storing if the key exists by then; the
                            // gross totals above have been increased either way.
                            MemoryManager.NetPositionSWDemoDict.TryAdd(keyTrade, objnetPosition);
                        }

                        // Derived after every accepted trade: net is buys minus sells, gross is
                        // their sum. Example: TotalGrossBuyVal 12,325,000 and TotalGrossSellVal
                        // 5,000,000 give TotalNetVal 7,325,000 and TotalGrossVal 17,325,000.
                        MemoryManager.TotalNetVal = MemoryManager.TotalGrossBuyVal - MemoryManager.TotalGrossSellVal;
                        MemoryManager.TotalGrossVal = MemoryManager.TotalGrossBuyVal + MemoryManager.TotalGrossSellVal;

                        // Both order-entry hooks are called on every accepted trade, before and
                        // regardless of the download-count check.
                        if (IntimateOrderEntryNetPosition != null) IntimateOrderEntryNetPosition?.Invoke(scripCode);
                        if (IntimateNormalOrderEntryNetPosition != null) IntimateNormalOrderEntryNetPosition?.Invoke(scripCode);

                        // OnTradeSWReceived waits for the call count, as in the client-wise
                        // handler.
                        if (ProcessNetPositionSWDemoCount >= MemoryManager.EndOfDownloadCount)
                        {
                            if (OnTradeSWReceived != null)
                                OnTradeSWReceived();
                        }
                    #endregion
                    }

                    // Reached only when the trade was not null and passed both guards.
                    TradeCount++;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Adds one trade to the per-scrip, per-client detail row in
        /// MemoryManager.NetPositionSWDetailsDemoDict under key scrip_client. Unlike the handlers
        /// above it multiplies the raw LastPx without GetPriceValue or lot value, and its realised
        /// and unrealised figures carry no 10^4 scaling. It raises no events.
        /// </summary>
        public static void ProcessNetPositionSWCWDetailsDemo(Object oTrade)
        {
            try
            {
                NetPosition objnetPosition = new NetPosition();
                TradeUMS trade = new TradeUMS();
                trade = (TradeUMS)oTrade;

                // Trader id is the session text with its first six characters removed, e.g.
                // "123456789" becomes "789"; text shorter than six characters throws
                // ArgumentOutOfRangeException and the trade is logged and not stored.
                string traderID = trade.RootPartyIDSessionID.ToString().Remove(0, 6);
                // Client id is FreeText1 trimmed; a null FreeText1 throws before anything is
                // stored.
                string clientID = trade.FreeText1.Trim();
                // Enum.GetName returns null for a value with no named member of AccountType, so
                // ClientType may be null.
                string clientType = Enum.GetName(typeof(Enumerations.AccountType), trade.AccountType);
                long scripCode = trade.ScripCode;
                // Example key: scrip 500112 and client "CL1" give "500112_CL1".
                string key = string.Format("{0}_{1}", scripCode, clientID);
                objnetPosition.ScripCode = scripCode;
                objnetPosition.ClientId = clientID;
                objnetPosition.ClientType = clientType;
                objnetPosition.TraderId = traderID;

                if (MemoryManager.NetPositionSWDetailsDemoDict.ContainsKey(key))
                {
                    NetPosition Scrip_Existing_Position = (NetPosition)MemoryManager.NetPositionSWDetailsDemoDict[key];
                    #region
                    if (trade.BSFlag == "B")
                    {
                        // Value is LastPx × LastQty × QuantityMultiplier with no rescaling.
                        // Example: stored BuyValue 1000 for 10 units, new buy of 10 at 110,
                        // multiplier 1: BuyValue 2100, BuyQty 20, AvgBuyRate 105.
                        objnetPosition.BuyValue = Scrip_Existing_Position.BuyValue + (trade.LastPx * (trade.LastQty * trade.QuantityMultiplier));
                        objnetPosition.BuyQty = Convert.ToInt32(Scrip_Existing_Position.BuyQty + trade.LastQty);
                        objnetPosition.AvgBuyRate = objnetPosition.BuyValue / (objnetPosition.BuyQty * trade.QuantityMultiplier);

                        objnetPosition.SellQty = Scrip_Existing_Position.SellQty;
                        objnetPosition.SellValue = Scrip_Existing_Position.SellValue;
                        objnetPosition.AvgSellRate = Scrip_Existing_Position.AvgSellRate;
                    }
                    if (trade.Side == 2)
                    {
                        objnetPosition.SellValue = Scrip_Existing_Position.SellValue + (trade.LastPx * (trade.LastQty * trade.QuantityMultiplier));
                        objnetPosition.SellQty = Convert.ToInt32(Scrip_Existing_Position.SellQty + trade.LastQty);
                        objnetPosition.AvgSellRate = objnetPosition.SellValue / (objnetPosition.SellQty * trade.QuantityMultiplier);

                        objnetPosition.BuyQty = Scrip_Existing_Position.BuyQty;
                        objnetPosition.BuyValue = Scrip_Existing_Position.BuyValue;
                        objnetPosition.AvgBuyRate = Scrip_Existing_Position.AvgBuyRate;
                    }

                    // NetQty and NetValue here are taken from the position after this trade is
                    // applied.
                    objnetPosition.NetQty = objnetPosition.BuyQty - objnetPosition.SellQty;
                    // NetValue uses average rate times quantity, which leaves out the multiplier
                    // the values include; with multiplier 1 it equals BuyValue − SellValue.
                    objnetPosition.NetValue = Convert.ToInt64((objnetPosition.AvgBuyRate *
                        objnetPosition.BuyQty) - (objnetPosition.AvgSellRate * objnetPosition.SellQty));

                    // BEP is skipped for a flat position. Example: NetValue 2100 and NetQty 20
                    // give 105.
                    if (objnetPosition.NetQty != 0)
                    {
                        objnetPosition.BEP = Convert.ToInt64(objnetPosition.NetValue / objnetPosition.NetQty);
                    }

                    // Calculate RealPL
                    // If "Sell Qty >0 & Buy Qty >0" then
                    if ((objnetPosition.SellQty > 0) && (objnetPosition.BuyQty > 0))
                    {
                        int qty = 0;
                        if (objnetPosition.BuyQty <= objnetPosition.SellQty)
                            qty = objnetPosition.BuyQty;
                        if (objnetPosition.BuyQty >= objnetPosition.SellQty)
                            qty = objnetPosition.SellQty;

                        // Realised profit is the average spread times the matched quantity in raw
                        // price units, rounded. Example: AvgSellRate 112, AvgBuyRate 105 and qty
                        // 10 give 70.
                        objnetPosition.RealPL = Convert.ToInt64((objnetPosition.AvgSellRate -
                            objnetPosition.AvgBuyRate) * qty);
                    }

                    // Membership is tested by scanning all keys with Any, then the entry is read
                    // by its key.
                    if (InitEndPriceLoad.objScripDetailsConDict.Count > 0
                        && InitEndPriceLoad.objScripDetailsConDict.Any(s => s.Key ==
                        Convert.ToInt32(objnetPosition.ScripCode)))
                    {
                        double ltp = 0;
                        // The broadcast last rate is converted with the three-argument
                        // DisplayInDecimalFormat, passing 10^DecimalLocator and DecimalLocator
                        // from this trade, and the resulting text is parsed as a double.
                        ltp = Convert.ToDouble(CommonFunctions.DisplayInDecimalFormat(
                            InitEndPriceLoad.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].lastTradeRateL,
                            Math.Pow(10, trade.DecimalLocator), trade.DecimalLocator));

                        // Long: (ltp − AvgBuyRate) × NetQty, with no multiplier. Example: ltp 108,
                        // AvgBuyRate 105, NetQty 20 give 60.
                        if (objnetPosition.NetQty > 0)
                        {
                            long UnRealPL = Convert.ToInt64((ltp - objnetPosition.AvgBuyRate)
                                * (objnetPosition.NetQty));
                            objnetPosition.UnRealPL = UnRealPL;
                        }
                        else if (objnetPosition.NetQty < 0)
                        {
                            // Short: (AvgSellRate − ltp) × |NetQty|. Example: AvgSellRate 112, ltp
                            // 108, NetQty −5 give 20.
                            long UnRealPL = Convert.ToInt64((objnetPosition.AvgSellRate - ltp)
                                * (Math.Abs(objnetPosition.NetQty)));
                            objnetPosition.UnRealPL = UnRealPL;
                        }
                    }
                    objnetPosition.NetPL = objnetPosition.RealPL + objnetPosition.UnRealPL;

                    // Calculate GrsPurchase & GrsSell
                    objnetPosition.GrossPurchase = objnetPosition.AvgBuyRate * objnetPosition.BuyQty;
                    // Gross values are average times quantity, so with multiplier 1 they equal
                    // BuyValue and SellValue.
                    objnetPosition.GrossSell = objnetPosition.AvgSellRate * objnetPosition.SellQty;

                    MemoryManager.NetPositionSWDetailsDemoDict.AddOrUpdate(key, objnetPosition,
                        (k, oldValue) => objnetPosition); //Item param is the new value for the key you want
                    #endregion
                }
                else
                {
                    if (trade.BSFlag == "B")
                    {
                        // Example: buy 10 at 110 with multiplier 2 gives BuyValue 2200 and
                        // AvgBuyRate 2200 / (10 × 2) = 110.
                        objnetPosition.BuyValue = trade.LastPx * (trade.LastQty * trade.QuantityMultiplier);
                        objnetPosition.BuyQty = Convert.ToInt32(trade.LastQty);
                        objnetPosition.AvgBuyRate = objnetPosition.BuyValue / (objnetPosition.BuyQty * trade.QuantityMultiplier);
                    }
                    if (trade.BSFlag == "S")
                    {
                        objnetPosition.SellValue = trade.LastPx * (trade.LastQty * trade.QuantityMultiplier);
                        objnetPosition.SellQty = Convert.ToInt32(trade.LastQty);
                        objnetPosition.AvgSellRate = objnetPosition.SellValue / (objnetPosition.SellQty * trade.QuantityMultiplier);
                    }

                    // With a single trade, RealPL stays at its default because only one side has
                    // quantity.
                    objnetPosition.NetQty = objnetPosition.BuyQty - objnetPosition.SellQty;
                    objnetPosition.NetValue = Convert.ToInt64((objnetPosition.AvgBuyRate *
                        objnetPosition.BuyQty) - (objnetPosition.AvgSellRate * objnetPosition.SellQty));

                    if (objnetPosition.NetQty != 0)
                    {
                        objnetPosition.BEP = Convert.ToInt64(objnetPosition.NetValue / objnetPosition.NetQty);
                    }

                    // Calculate RealPL
                    // If "Sell Qty >0 & Buy Qty >0" then
                    if ((objnetPosition.SellQty > 0) && (objnetPosition.BuyQty > 0))
                    {
                        int qty = 0;
                        if (objnetPosition.BuyQty <= objnetPosition.SellQty)
                            qty = objnetPosition.BuyQty;
                        if (objnetPosition.BuyQty >= objnetPosition.SellQty)
                            qty = objnetPosition.SellQty;

                        objnetPosition.RealPL = Convert.ToInt64((objnetPosition.AvgSellRate -
                            objnetPosition.AvgBuyRate) * qty);
                    }

                    if (InitEndPriceLoad.objScripDetailsConDict.Count > 0
                        && InitEndPriceLoad.objScripDetailsConDict.Any(s => s.Key ==
                        Convert.ToInt32(objnetPosition.ScripCode)))
                    {
                        double ltp = 0;
                        ltp = Convert.ToDouble(CommonFunctions.DisplayInDecimalFormat(
                            InitEndPriceLoad.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].lastTradeRateL,
                            Math.Pow(10, trade.DecimalLocator), trade.DecimalLocator));

                        if (objnetPosition.NetQty > 0)
                        {
                            long UnRealPL = Convert.ToInt64((ltp - objnetPosition.AvgBuyRate)
                                * (objnetPosition.NetQty));
                            objnetPosition.UnRealPL = UnRealPL;
                        }
                        else if (objnetPosition.NetQty < 0)
                        {
                            long UnRealPL = Convert.ToInt64((objnetPosition.AvgSellRate - ltp)
                                * (Math.Abs(objnetPosition.NetQty)));
                            objnetPosition.UnRealPL = UnRealPL;
                        }
                    }
                    objnetPosition.NetPL = objnetPosition.RealPL + objnetPosition.UnRealPL;

                    // Calculate GrsPurchase & GrsSell
                    objnetPosition.GrossPurchase = objnetPosition.AvgBuyRate * objnetPosition.BuyQty;
                    objnetPosition.GrossSell = objnetPosition.AvgSellRate * objnetPosition.SellQty;
                    objnetPosition.ISINNum = objnetPosition.ISINNum;
                    // AddOrUpdate is used on this path too, so if the key appeared after the
                    // ContainsKey check this row replaces it.
                    MemoryManager.NetPositionSWDetailsDemoDict.AddOrUpdate(key, objnetPosition,
                        (k, oldValue) => objnetPosition); //Item param is the new value for the key you want
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Uses the same raw-price arithmetic as ProcessNetPositionSWCWDetailsDemo but writes to
        /// MemoryManager.NetPositionCWDetailsDemoDict and also records ScripName and ISIN from the
        /// trade. The new-row branch fills only the traded side; the derived figures are then
        /// computed after the if/else for both branches and the row is stored again.
        /// </summary>
        public static void ProcessNetPositionCWSWDetailsDemo(Object oTrade)
        {
            try
            {
                NetPosition objnetPosition = new NetPosition();
                TradeUMS trade = new TradeUMS();
                trade = (TradeUMS)oTrade;

                string traderID = trade.RootPartyIDSessionID.ToString().Remove(0, 6);
                string clientID = trade.FreeText1.Trim();
                string clientType = Enum.GetName(typeof(Enumerations.AccountType), trade.AccountType);
                long scripCode = trade.ScripCode;
                // Key is scrip_client, the same shape as in the scrip-wise detail handler but in a
                // different dictionary.
                string key = string.Format("{0}_{1}", scripCode, clientID);
                objnetPosition.ScripCode = scripCode;
                objnetPosition.ClientId = clientID;
                objnetPosition.ClientType = clientType;
                objnetPosition.TraderId = traderID;
                objnetPosition.ScripName = trade.ScripName;
                objnetPosition.ISINNum = trade.ISIN;

                if (MemoryManager.NetPositionCWDetailsDemoDict.ContainsKey(key))
                {
                    NetPosition Scrip_Existing_Position = (NetPosition)MemoryManager.NetPositionCWDetailsDemoDict[key];
                    #region
                    if (trade.BSFlag == "B")
                    {
                        objnetPosition.BuyValue = Scrip_Existing_Position.BuyValue + (trade.LastPx * (trade.LastQty * trade.QuantityMultiplier));
                        objnetPosition.BuyQty = Convert.ToInt32(Scrip_Existing_Position.BuyQty + trade.LastQty);
                        objnetPosition.AvgBuyRate = objnetPosition.BuyValue / (objnetPosition.BuyQty * trade.QuantityMultiplier);

                        objnetPosition.SellQty = Scrip_Existing_Position.SellQty;
                        objnetPosition.SellValue = Scrip_Existing_Position.SellValue;
                        objnetPosition.AvgSellRate = Scrip_Existing_Position.AvgSellRate;
                    }
                    if (trade.BSFlag == "S")
                    {
                        objnetPosition.SellValue = Scrip_Existing_Position.SellValue + (trade.LastPx * (trade.LastQty * trade.QuantityMultiplier));
                        objnetPosition.SellQty = Convert.ToInt32(Scrip_Existing_Position.SellQty + trade.LastQty);
                        objnetPosition.AvgSellRate = objnetPosition.SellValue / (objnetPosition.SellQty * trade.QuantityMultiplier);

                        objnetPosition.BuyQty = Scrip_Existing_Position.BuyQty;
                        objnetPosition.BuyValue = Scrip_Existing_Position.BuyValue;
                        objnetPosition.AvgBuyRate = Scrip_Existing_Position.AvgBuyRate;
                    }

                    objnetPosition.NetQty = objnetPosition.BuyQty - objnetPosition.SellQty;
                    objnetPosition.NetValue = Convert.ToInt64((objnetPosition.AvgBuyRate *
                        objnetPosition.BuyQty) - (objnetPosition.AvgSellRate * objnetPosition.SellQty));

                    if (objnetPosition.NetQty != 0)
                    {
                        objnetPosition.BEP = Convert.ToInt64(objnetPosition.NetValue / objnetPosition.NetQty);
                    }

                    // Calculate RealPL
                    // If "Sell Qty >0 & Buy Qty >0" then
                    if ((objnetPosition.SellQty > 0) && (objnetPosition.BuyQty > 0))
                    {
                        int qty = 0;
                        if (objnetPosition.BuyQty <= objnetPosition.SellQty)
                            qty = objnetPosition.BuyQty;
                        if (objnetPosition.BuyQty >= objnetPosition.SellQty)
                            qty = objnetPosition.SellQty;

                        objnetPosition.RealPL = Convert.ToInt64((objnetPosition.AvgSellRate -
                            objnetPosition.AvgBuyRate) * qty);
                    }

                    if (InitEndPriceLoad.objScripDetailsConDict.Count > 0
                        && InitEndPriceLoad.objScripDetailsConDict.Any(s => s.Key ==
                        Convert.ToInt32(objnetPosition.ScripCode)))
                    {
                        double ltp = 0;
                        ltp = Convert.ToDouble(CommonFunctions.DisplayInDecimalFormat(
                            InitEndPriceLoad.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].lastTradeRateL,
                            Math.Pow(10, trade.DecimalLocator), trade.DecimalLocator));

                        if (objnetPosition.NetQty > 0)
                        {
                            long UnRealPL = Convert.ToInt64((ltp - objnetPosition.AvgBuyRate)
                                * (objnetPosition.NetQty));
                            objnetPosition.UnRealPL = UnRealPL;
                        }
                        else if (objnetPosition.NetQty < 0)
                        {
                            long UnRealPL = Convert.ToInt64((objnetPosition.AvgSellRate - ltp)
                                * (Math.Abs(objnetPosition.NetQty)));
                            objnetPosition.UnRealPL = UnRealPL;
                        }
                    }
                    objnetPosition.NetPL = objnetPosition.RealPL + objnetPosition.UnRealPL;

                    // Calculate GrsPurchase & GrsSell
                    objnetPosition.GrossPurchase = objnetPosition.AvgBuyRate * objnetPosition.BuyQty;
                    objnetPosition.GrossSell = objnetPosition.AvgSellRate * objnetPosition.SellQty;

                    // For an existing row this write is followed by the shared computation below,
                    // which recomputes the same figures from the same fields and writes them
                    // again.
                    MemoryManager.NetPositionCWDetailsDemoDict.AddOrUpdate(key, objnetPosition,
                        (k, oldValue) => objnetPosition); //Item param is the new value for the key you want
                    #endregion
                }
                else
                {
                    // New row: only the traded side is filled here; everything derived is computed
                    // after the if/else.
                    if (trade.BSFlag == "B")
                    {
                        objnetPosition.BuyValue = trade.LastPx * (trade.LastQty * trade.QuantityMultiplier);
                        objnetPosition.BuyQty = Convert.ToInt32(trade.LastQty);
                        objnetPosition.AvgBuyRate = objnetPosition.BuyValue / (objnetPosition.BuyQty * trade.QuantityMultiplier);
                    }
                    if (trade.BSFlag == "S")
                    {
                        objnetPosition.SellValue = trade.LastPx * (trade.LastQty * trade.QuantityMultiplier);
                        objnetPosition.SellQty = Convert.ToInt32(trade.LastQty);
                        objnetPosition.AvgSellRate = objnetPosition.SellValue / (objnetPosition.SellQty * trade.QuantityMultiplier);
                    }
                }

                // Runs for both branches; for a new row this is where NetQty, NetValue, BEP and
                // the profit figures are first set.
                objnetPosition.NetQty = objnetPosition.BuyQty - objnetPosition.SellQty;
                objnetPosition.NetValue = Convert.ToInt64((objnetPosition.AvgBuyRate *
                    objnetPosition.BuyQty) - (objnetPosition.AvgSellRate * objnetPosition.SellQty));

                if (objnetPosition.NetQty != 0)
                {
                    objnetPosition.BEP = Convert.ToInt64(objnetPosition.NetValue / objnetPosition.NetQty);
                }

                // Calculate RealPL
                // If "Sell Qty >0 & Buy Qty >0" then
                if ((objnetPosition.SellQty > 0) && (objnetPosition.BuyQty > 0))
                {
                    int qty = 0;
                    if (objnetPosition.BuyQty <= objnetPosition.SellQty)
                        qty = objnetPosition.BuyQty;
                    if (objnetPosition.BuyQty >= objnetPosition.SellQty)
                        qty = objnetPosition.SellQty;

                    // For a new row this block does not run, since only one side has quantity.
                    objnetPosition.RealPL = Convert.ToInt64((objnetPosition.AvgSellRate -
                        objnetPosition.AvgBuyRate) * qty);
                }

                if (InitEndPriceLoad.objScripDetailsConDict.Count > 0
                    && InitEndPriceLoad.objScripDetailsConDict.Any(s => s.Key ==
                    Convert.ToInt32(objnetPosition.ScripCode)))
                {
                    double ltp = 0;
                    ltp = Convert.ToDouble(CommonFunctions.DisplayInDecimalFormat(
                        InitEndPriceLoad.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].lastTradeRateL,
                        Math.Pow(10, trade.DecimalLocator), trade.DecimalLocator));

                    if (objnetPosition.NetQty > 0)
                    {
                        long UnRealPL = Convert.ToInt64((ltp - objnetPosition.AvgBuyRate)
                            * (objnetPosition.NetQty));
                        objnetPosition.UnRealPL = UnRealPL;
                    }
                    else if (objnetPosition.NetQty < 0)
                    {
                        long UnRealPL = Convert.ToInt64((objnetPosition.AvgSellRate - ltp)
                            * (Math.Abs(objnetPosition.NetQty)));
                        objnetPosition.UnRealPL = UnRealPL;
                    }
                }
                objnetPosition.NetPL = objnetPosition.RealPL + objnetPosition.UnRealPL;

                // Calculate GrsPurchase & GrsSell
                objnetPosition.GrossPurchase = objnetPosition.AvgBuyRate * objnetPosition.BuyQty;
                objnetPosition.GrossSell = objnetPosition.AvgSellRate * objnetPosition.SellQty;

                // Stored with AddOrUpdate, replacing any row under the key.
                MemoryManager.NetPositionCWDetailsDemoDict.AddOrUpdate(key, objnetPosition,
                    (k, oldValue) => objnetPosition); //Item param is the new value for the key you want
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Forwards the raw trade to trader listeners, keyed by its trader id. A null FreeText1
        /// throws before the event is raised.
        /// </summary>
        public static void ProcessTraderTradeData(Object oTrade)
        {
            try
            {
                TradeUMS trade = new TradeUMS();
                // Same cast rule as elsewhere: a non-TradeUMS argument throws and is logged, so no
                // event is raised.
                trade = (TradeUMS)oTrade;

                // TraderId is converted as is; no leading characters are removed here, unlike the
                // session-derived trader ids in the detail handlers.
                string traderID = trade.TraderId.ToString();
                string clientID = trade.FreeText1.Trim();
                string clientType = Enum.GetName(typeof(Enumerations.AccountType), trade.AccountType);
                long scripCode = trade.ScripCode;

                // Listeners receive the same object that was passed in.
                if (OnTradeReceivedTrader != null)
                    OnTradeReceivedTrader(traderID.ToString(), oTrade);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Rebuilds a client-wise row from scratch by scanning every trade in
        /// MemoryManager.TradeMemoryConDict with the same scrip and trimmed FreeText1, instead of
        /// adding one trade. Prices are divided by 10^8 into plain values, averages are
        /// quantity-weighted, and the row is stored in NetPositionCWDemoDict under key
        /// client_scrip; no event is raised. It contains no awaits and runs on the calling thread.
        /// </summary>
        public static void ProcessNetPositionCWDemoAsync(Object oTrade)
        {
            try
            {

                NetPosition objnetPosition = new NetPosition();
                TradeUMS trade = new TradeUMS();
                trade = (TradeUMS)oTrade;

                // Same six-character trim of the session field as in the detail handlers, with the
                // same exception for shorter text.
                string traderID = trade.RootPartyIDSessionID.ToString().Remove(0, 6);
                string clientID = trade.FreeText1.Trim();
                string clientType = Enum.GetName(typeof(Enumerations.AccountType), trade.AccountType);
                long scripCode = trade.ScripCode;

                // Key is client first, e.g. "CL1_500112", which differs from the keys
                // ProcessNetPositionCWDemo writes into the same dictionary.
                string key = string.Format("{0}_{1}", clientID, scripCode);
                objnetPosition.ScripCode = scripCode;
                objnetPosition.ClientId = clientID;
                objnetPosition.ClientType = clientType;
                objnetPosition.TraderId = traderID;

                // Side 1 selects buys and side 2 sells. Each Where scans the whole trade
                // dictionary, six scans in all; a stored trade with a null FreeText1 throws inside
                // the filter, and the rebuild is logged and abandoned.
                int totalBuy = MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 1).Count();
                int totalSell = MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 2).Count();

                if (totalBuy > 0)
                {
                    foreach (KeyValuePair<long, object> tmpTrade in MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 1))
                    {
                        // Each buy adds price / 10^8 × quantity. Example: LastPx 12,325,000,000
                        // and LastQty 10 add 123.25 × 10 = 1232.5.
                        objnetPosition.BuyValue = objnetPosition.BuyValue + ((((TradeUMS)tmpTrade.Value).LastPx / 100000000.0) * ((TradeUMS)tmpTrade.Value).LastQty);
                    }
                }

                if (totalSell > 0)
                {
                    foreach (KeyValuePair<long, object> tmpTrade in MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 2))
                    {
                        // Sells accumulate the same way into SellValue.
                        objnetPosition.SellValue = objnetPosition.SellValue + ((((TradeUMS)tmpTrade.Value).LastPx / 100000000.0) * ((TradeUMS)tmpTrade.Value).LastQty);
                    }
                }

                // The scrip comparison here goes through Convert.ToInt32(scripCode), which throws
                // OverflowException for codes beyond the int range; within range it selects the
                // same trades as the counts above.
                if (totalSell > 0) objnetPosition.SellQty = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == Convert.ToInt32(scripCode) && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                       && ((TradeUMS)x.Value).Side == 2)).Sum(k => ((TradeUMS)k.Value).LastQty);

                if (totalBuy > 0) objnetPosition.BuyQty = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == Convert.ToInt32(scripCode) && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                       && ((TradeUMS)x.Value).Side == 1)).Sum(k => ((TradeUMS)k.Value).LastQty);
                // Averages are value over quantity, guarded against zero. Example: buys of 10 at
                // 123.25 and 30 at 125.00 give BuyValue 4982.5, BuyQty 40 and AvgBuyRate 124.5625.
                if (objnetPosition.BuyQty > 0) objnetPosition.AvgBuyRate = objnetPosition.BuyValue / (objnetPosition.BuyQty);
                if (objnetPosition.SellQty > 0) objnetPosition.AvgSellRate = objnetPosition.SellValue / objnetPosition.SellQty;


                objnetPosition.NetQty = objnetPosition.BuyQty - objnetPosition.SellQty;
                // Average times quantity gives back BuyValue and SellValue up to floating
                // rounding, so NetValue is their difference rounded to long.
                objnetPosition.NetValue = Convert.ToInt64((objnetPosition.AvgBuyRate *
                            objnetPosition.BuyQty) - (objnetPosition.AvgSellRate * objnetPosition.SellQty));

                if (objnetPosition.NetQty != 0)
                {
                    objnetPosition.BEP = Convert.ToInt64(objnetPosition.NetValue / objnetPosition.NetQty);
                }

                #region RealPL

                // Calculate RealPL
                // If "Sell Qty >0 & Buy Qty >0" then

                if ((objnetPosition.SellQty > 0) && (objnetPosition.BuyQty > 0))
                {
                    int qty = 0;
                    if (objnetPosition.BuyQty <= objnetPosition.SellQty)
                        qty = objnetPosition.BuyQty;
                    if (objnetPosition.BuyQty >= objnetPosition.SellQty)
                        qty = objnetPosition.SellQty;


                    // Example: AvgSellRate 126.00, AvgBuyRate 124.5625, 40 bought and 20 sold: qty
                    // 20, RealPL = 1.4375 × 20 = 28.75, rounded to 29.
                    objnetPosition.RealPL = Convert.ToInt64((objnetPosition.AvgSellRate -
                            objnetPosition.AvgBuyRate) * qty);
                }
                #endregion

                if (InitEndPriceLoad.objScripDetailsConDict.Count > 0 && InitEndPriceLoad.objScripDetailsConDict.Any(s => s.Key ==
                    Convert.ToInt32(objnetPosition.ScripCode)))
                {
                    double ltp = 0;
                    // The broadcast rate is converted with the fixed arguments 100 and 2, not with
                    // the trade's DecimalLocator.
                    ltp = Convert.ToDouble(CommonFunctions.DisplayInDecimalFormat(
                        InitEndPriceLoad.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].lastTradeRateL,
                        100, 2));
                    #region UnRealPL

                    // Calculate UnRealPL
                    // If "Net Qty >0" then
                    // = ((LTP - BuyAvgValue) * NetQty)
                    // If "Net Qty <0" then
                    // = ((SellAvgValue - LTP) * Abs(NetQty))

                    if (objnetPosition.NetQty > 0)
                    {
                        // Example: ltp 125.50, AvgBuyRate 124.5625 and NetQty 20 give 0.9375 × 20
                        // = 18.75, rounded to 19.
                        long UnRealPL = Convert.ToInt64((ltp - objnetPosition.AvgBuyRate)
                                * (objnetPosition.NetQty));
                        objnetPosition.UnRealPL = UnRealPL;
                    }
                    else if (objnetPosition.NetQty < 0)
                    {
                        long UnRealPL = Convert.ToInt64((objnetPosition.AvgSellRate - ltp)
                                * (Math.Abs(objnetPosition.NetQty)));
                        objnetPosition.UnRealPL = UnRealPL;
                    }
                    #endregion
                }

                #region OtherProperty
                objnetPosition.NetPL = objnetPosition.RealPL + objnetPosition.UnRealPL;

                // Calculate GrsPurchase & GrsSell
                objnetPosition.GrossPurchase = objnetPosition.AvgBuyRate * objnetPosition.BuyQty;
                objnetPosition.GrossSell = objnetPosition.AvgSellRate * objnetPosition.SellQty;
                #endregion
                // ISIN is set last and does not enter any calculation.
                objnetPosition.ISINNum = trade.ISIN;
                // The update delegate discards the stored row in favour of this rebuild.
                MemoryManager.NetPositionCWDemoDict.AddOrUpdate(key, objnetPosition,
                    (k, oldValue) => objnetPosition); //Item param is the new value for the key you want                
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Rebuilds a scrip-wise row from every stored trade of the same scrip and client, with the
        /// same divide-by-10^8 arithmetic as ProcessNetPositionCWDemoAsync, and stores it in
        /// NetPositionSWDemoDict under key scrip_client. It then hands OnTradeReceivedSW every row
        /// for the scrip and counts the call in TradeCount.
        /// </summary>
        public static void ProcessNetPositionSWDemoCopy(Object oTrade)
        {
            try
            {

                NetPosition objnetPosition = new NetPosition();
                TradeUMS trade = new TradeUMS();
                trade = (TradeUMS)oTrade;

                // Trader id here is TraderId as text, not the trimmed session field used by the
                // detail handlers.
                string traderID = trade.TraderId.ToString();
                string clientID = trade.FreeText1.Trim();
                string clientType = Enum.GetName(typeof(Enumerations.AccountType), trade.AccountType);
                long scripCode = trade.ScripCode;

                string key = string.Format("{0}_{1}", scripCode, clientID);
                objnetPosition.ScripCode = scripCode;
                objnetPosition.ClientId = clientID;
                objnetPosition.ClientType = clientType;
                objnetPosition.TraderId = traderID;
                // The scrip name is always looked up as ZALVITRO equity, whatever the trade's own
                // segment.
                objnetPosition.ScripName = CommonFunctions.GetScripName(scripCode, Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                objnetPosition.ISINNum = trade.ISIN;

                int totalBuy = MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 1).Count();
                // Same filters as the buy count with side 2; each scan walks the full trade
                // dictionary.
                int totalSell = MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 2).Count();
                // The plain mean of the trade prices set here is replaced further down by the
                // quantity-weighted average, BuyValue / BuyQty. The divisor is the integer
                // 100000000, so if Average returns a double the division is in floating point.
                if (totalBuy > 0) objnetPosition.AvgBuyRate = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode
                                && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                && ((TradeUMS)x.Value).Side == 1)).Average(k => ((TradeUMS)k.Value).LastPx) / 100000000;

                if (totalBuy > 0)
                {
                    foreach (KeyValuePair<long, object> tmpTrade in MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 1))
                    {
                        // Buy value is the sum of price / 10^8 × quantity over the matching buys.
                        objnetPosition.BuyValue = objnetPosition.BuyValue + ((((TradeUMS)tmpTrade.Value).LastPx / 100000000.0) * ((TradeUMS)tmpTrade.Value).LastQty);
                    }
                }

                // Like the buy side, this plain mean is replaced below whenever SellQty is
                // positive.
                if (totalSell > 0) objnetPosition.AvgSellRate = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode
                                && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                && ((TradeUMS)x.Value).Side == 2)).Average(k => ((TradeUMS)k.Value).LastPx) / 100000000;

                if (totalSell > 0)
                {
                    foreach (KeyValuePair<long, object> tmpTrade in MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 2))
                    {
                        objnetPosition.SellValue = objnetPosition.SellValue + ((((TradeUMS)tmpTrade.Value).LastPx / 100000000.0) * ((TradeUMS)tmpTrade.Value).LastQty);
                    }
                }

                if (totalSell > 0) objnetPosition.SellQty = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == Convert.ToInt32(scripCode) && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                       && ((TradeUMS)x.Value).Side == 2)).Sum(k => ((TradeUMS)k.Value).LastQty);

                if (totalBuy > 0) objnetPosition.BuyQty = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == Convert.ToInt32(scripCode) && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                       && ((TradeUMS)x.Value).Side == 1)).Sum(k => ((TradeUMS)k.Value).LastQty);
                // Example of the replacement: buys of 10 at 100 and 30 at 120 had a plain mean of
                // 110, while the weighted average is (1000 + 3600) / 40 = 115.
                if (objnetPosition.BuyQty > 0) objnetPosition.AvgBuyRate = objnetPosition.BuyValue / objnetPosition.BuyQty;
                if (objnetPosition.SellQty > 0) objnetPosition.AvgSellRate = objnetPosition.SellValue / objnetPosition.SellQty;

                objnetPosition.NetQty = objnetPosition.BuyQty - objnetPosition.SellQty;
                objnetPosition.NetValue = Convert.ToInt64((objnetPosition.AvgBuyRate *
                            objnetPosition.BuyQty) - (objnetPosition.AvgSellRate * objnetPosition.SellQty));

                if (objnetPosition.NetQty != 0)
                {
                    objnetPosition.BEP = Convert.ToInt64(objnetPosition.NetValue / objnetPosition.NetQty);
                }

                #region RealPL

                // Calculate RealPL
                // If "Sell Qty >0 & Buy Qty >0" then

                if ((objnetPosition.SellQty > 0) && (objnetPosition.BuyQty > 0))
                {
                    int qty = 0;
                    if (objnetPosition.BuyQty <= objnetPosition.SellQty)
                        qty = objnetPosition.BuyQty;
                    if (objnetPosition.BuyQty >= objnetPosition.SellQty)
                        qty = objnetPosition.SellQty;


                    objnetPosition.RealPL = Convert.ToInt64((objnetPosition.AvgSellRate -
                            objnetPosition.AvgBuyRate) * qty);
                }
                #endregion

                if (InitEndPriceLoad.objScripDetailsConDict.Count > 0 && InitEndPriceLoad.objScripDetailsConDict.Any(s => s.Key == Convert.ToInt32(objnetPosition.ScripCode)))
                {
                    double ltp = 0;
                    // As in the client-wise rebuild, the last rate is converted with the fixed
                    // arguments 100 and 2.
                    ltp = Convert.ToDouble(CommonFunctions.DisplayInDecimalFormat(InitEndPriceLoad.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].lastTradeRateL,
                    100, 2));
                    #region UnRealPL

                    // Calculate UnRealPL
                    // If "Net Qty >0" then
                    // = ((LTP - BuyAvgValue) * NetQty)
                    // If "Net Qty <0" then
                    // = ((SellAvgValue - LTP) * Abs(NetQty))

                    if (objnetPosition.NetQty > 0)
                    {
                        long UnRealPL = Convert.ToInt64((ltp - objnetPosition.AvgBuyRate)
                                * (objnetPosition.NetQty));
                        objnetPosition.UnRealPL = UnRealPL;
                    }
                    else if (objnetPosition.NetQty < 0)
                    {
                        long UnRealPL = Convert.ToInt64((objnetPosition.AvgSellRate - ltp)
                                * (Math.Abs(objnetPosition.NetQty)));
                        objnetPosition.UnRealPL = UnRealPL;
                    }
                    #endregion
                }

                #region OtherProperty
                objnetPosition.NetPL = objnetPosition.RealPL + objnetPosition.UnRealPL;

                // Calculate GrsPurchase & GrsSell
                objnetPosition.GrossPurchase = objnetPosition.AvgBuyRate * objnetPosition.BuyQty;
                objnetPosition.GrossSell = objnetPosition.AvgSellRate * objnetPosition.SellQty;
                #endregion                

                // Replaces any row under the key; keys of the form scrip_client here differ from
                // the scrip_client_type and scrip_trader keys ProcessNetPositionSWDemo writes into
                // this dictionary.
                MemoryManager.NetPositionSWDemoDict.AddOrUpdate(key, objnetPosition,
                    (k, oldValue) => objnetPosition); //Item param is the new value for the key you want

                // Listeners receive every scrip-wise entry of this scrip, as the client-wise
                // rebuild hands on its client's entries.
                if (OnTradeReceivedSW != null)
                    OnTradeReceivedSW(scripCode.ToString(), MemoryManager.NetPositionSWDemoDict.Where(x => ((NetPosition)x.Value).ScripCode == scripCode).ToList());
                // Counted only after the rebuild and event complete; an exception skips the
                // increment.
                TradeCount++;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Performs the same rebuild as ProcessNetPositionCWDemoAsync, keyed client_scrip in
        /// NetPositionCWDemoDict, but takes TraderId as plain text and finishes by sending
        /// OnTradeReceivedCW every row of this client.
        /// </summary>
        public static void ProcessNetPositionCWDemoCopy(Object oTrade)
        {
            try
            {

                NetPosition objnetPosition = new NetPosition();
                TradeUMS trade = new TradeUMS();
                trade = (TradeUMS)oTrade;

                string traderID = trade.TraderId.ToString();
                string clientID = trade.FreeText1.Trim();
                string clientType = Enum.GetName(typeof(Enumerations.AccountType), trade.AccountType);
                long scripCode = trade.ScripCode;

                // Example key: client "CL1" and scrip 500112 give "CL1_500112".
                string key = string.Format("{0}_{1}", clientID, scripCode);
                objnetPosition.ScripCode = scripCode;
                objnetPosition.ClientId = clientID;
                objnetPosition.ClientType = clientType;
                objnetPosition.TraderId = traderID;

                int totalBuy = MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 1).Count();
                // Sell count uses side 2 and the same scrip and client filters.
                int totalSell = MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 2).Count();
                if (totalBuy > 0)
                {
                    foreach (KeyValuePair<long, object> tmpTrade in MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 1))
                    {
                        objnetPosition.BuyValue = objnetPosition.BuyValue + ((((TradeUMS)tmpTrade.Value).LastPx / 100000000.0) * ((TradeUMS)tmpTrade.Value).LastQty);
                    }
                }

                if (totalSell > 0)
                {
                    foreach (KeyValuePair<long, object> tmpTrade in MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 2))
                    {
                        objnetPosition.SellValue = objnetPosition.SellValue + ((((TradeUMS)tmpTrade.Value).LastPx / 100000000.0) * ((TradeUMS)tmpTrade.Value).LastQty);
                    }
                }

                if (totalSell > 0) objnetPosition.SellQty = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == Convert.ToInt32(scripCode) && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                       && ((TradeUMS)x.Value).Side == 2)).Sum(k => ((TradeUMS)k.Value).LastQty);

                if (totalBuy > 0) objnetPosition.BuyQty = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == Convert.ToInt32(scripCode) && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                       && ((TradeUMS)x.Value).Side == 1)).Sum(k => ((TradeUMS)k.Value).LastQty);
                // Example: a single buy of 10 at 123.25 gives BuyValue 1232.5 and AvgBuyRate
                // 123.25.
                if (objnetPosition.BuyQty > 0) objnetPosition.AvgBuyRate = objnetPosition.BuyValue / objnetPosition.BuyQty;
                if (objnetPosition.SellQty > 0) objnetPosition.AvgSellRate = objnetPosition.SellValue / objnetPosition.SellQty;

                objnetPosition.NetQty = objnetPosition.BuyQty - objnetPosition.SellQty;
                objnetPosition.NetValue = Convert.ToInt64((objnetPosition.AvgBuyRate *
                            objnetPosition.BuyQty) - (objnetPosition.AvgSellRate * objnetPosition.SellQty));

                if (objnetPosition.NetQty != 0)
                {
                    objnetPosition.BEP = Convert.ToInt64(objnetPosition.NetValue / objnetPosition.NetQty);
                }

                #region RealPL

                // Calculate RealPL
                // If "Sell Qty >0 & Buy Qty >0" then

                if ((objnetPosition.SellQty > 0) && (objnetPosition.BuyQty > 0))
                {
                    int qty = 0;
                    if (objnetPosition.BuyQty <= objnetPosition.SellQty)
                        qty = objnetPosition.BuyQty;
                    if (objnetPosition.BuyQty >= objnetPosition.SellQty)
                        qty = objnetPosition.SellQty;


                    objnetPosition.RealPL = Convert.ToInt64((objnetPosition.AvgSellRate -
                            objnetPosition.AvgBuyRate) * qty);
                }
                #endregion

                if (InitEndPriceLoad.objScripDetailsConDict.Count > 0 && InitEndPriceLoad.objScripDetailsConDict.Any(s => s.Key == Convert.ToInt32(objnetPosition.ScripCode)))
                {
                    double ltp = 0;
                    // Last rate converted with fixed arguments 100 and 2, as in the other
                    // rebuilds.
                    ltp = Convert.ToDouble(CommonFunctions.DisplayInDecimalFormat(InitEndPriceLoad.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].lastTradeRateL,
                    100, 2));
                    #region UnRealPL

                    // Calculate UnRealPL
                    // If "Net Qty >0" then
                    // = ((LTP - BuyAvgValue) * NetQty)
                    // If "Net Qty <0" then
                    // = ((SellAvgValue - LTP) * Abs(NetQty))

                    if (objnetPosition.NetQty > 0)
                    {
                        long UnRealPL = Convert.ToInt64((ltp - objnetPosition.AvgBuyRate)
                                * (objnetPosition.NetQty));
                        objnetPosition.UnRealPL = UnRealPL;
                    }
                    else if (objnetPosition.NetQty < 0)
                    {
                        long UnRealPL = Convert.ToInt64((objnetPosition.AvgSellRate - ltp)
                                * (Math.Abs(objnetPosition.NetQty)));
                        objnetPosition.UnRealPL = UnRealPL;
                    }
                    #endregion
                }

                #region OtherProperty
                objnetPosition.NetPL = objnetPosition.RealPL + objnetPosition.UnRealPL;

                // Calculate GrsPurchase & GrsSell
                objnetPosition.GrossPurchase = objnetPosition.AvgBuyRate * objnetPosition.BuyQty;
                objnetPosition.GrossSell = objnetPosition.AvgSellRate * objnetPosition.SellQty;
                objnetPosition.ISINNum = objnetPosition.ISINNum;
                #endregion
                MemoryManager.NetPositionCWDemoDict.AddOrUpdate(key, objnetPosition,
                    (k, oldValue) => objnetPosition); //Item param is the new value for the key you want

                // Listeners get the client id and a list snapshot of all rows whose ClientId
                // matches, including rows written by ProcessNetPositionCWDemo under other key
                // shapes.
                if (OnTradeReceivedCW != null)
                    OnTradeReceivedCW(clientID, MemoryManager.NetPositionCWDemoDict.Where(x => ((NetPosition)x.Value).ClientId == clientID).ToList());
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Rebuilds the per-scrip, per-client detail row in NetPositionSWDetailsDemoDict from all
        /// stored trades of that pair. Averages are price / 10^8 weighted by quantity, and buy and
        /// sell values are set to 0 before storing, so the row's information lies in quantities,
        /// averages and the figures derived from them. Listeners of OnTradeReceivedSWD then get
        /// every row for the scrip.
        /// </summary>
        public static void ProcessNetPositionSWCWDetailsDemoCopy(Object oTrade)
        {
            try
            {
                NetPosition objnetPosition = new NetPosition();
                TradeUMS trade = new TradeUMS();
                trade = (TradeUMS)oTrade;

                string traderID = trade.TraderId.ToString();
                string clientID = trade.FreeText1.Trim();
                string clientType = Enum.GetName(typeof(Enumerations.AccountType), trade.AccountType);
                long scripCode = trade.ScripCode;
                // Key is scrip_client, matching ProcessNetPositionSWCWDetailsDemo, so both write
                // the same rows.
                string key = string.Format("{0}_{1}", scripCode, clientID);
                objnetPosition.ScripCode = scripCode;
                objnetPosition.ClientId = clientID;
                objnetPosition.ClientType = clientType;
                objnetPosition.TraderId = traderID;

                int totalBuy = MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 1).Count();
                int totalSell = MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 2).Count();
                // The plain mean set here is overwritten below whenever the summed quantity for
                // that side is positive.
                if (totalBuy > 0) objnetPosition.AvgBuyRate = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode
                                && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                && ((TradeUMS)x.Value).Side == 1)).Average(k => ((TradeUMS)k.Value).LastPx) / 100000000;

                if (totalSell > 0) objnetPosition.AvgSellRate = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode
                                && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                && ((TradeUMS)x.Value).Side == 2)).Average(k => ((TradeUMS)k.Value).LastPx) / 100000000;

                if (totalSell > 0) objnetPosition.SellQty = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == Convert.ToInt32(scripCode) && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                       && ((TradeUMS)x.Value).Side == 2)).Sum(k => ((TradeUMS)k.Value).LastQty);

                if (totalBuy > 0) objnetPosition.BuyQty = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == Convert.ToInt32(scripCode) && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                       && ((TradeUMS)x.Value).Side == 1)).Sum(k => ((TradeUMS)k.Value).LastQty);
                // Quantity-weighted average: sum of price / 10^8 × quantity over the buys, divided
                // by BuyQty. Example: 10 at 100 and 30 at 120 give 4600 / 40 = 115.
                if (objnetPosition.BuyQty > 0) objnetPosition.AvgBuyRate = MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                       && ((TradeUMS)x.Value).Side == 1).Sum(k => ((TradeUMS)k.Value).LastPx / 100000000.0 * ((TradeUMS)k.Value).LastQty) / objnetPosition.BuyQty;
                // Sell average follows the same weighting over side-2 trades.
                if (objnetPosition.SellQty > 0) objnetPosition.AvgSellRate = MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                       && ((TradeUMS)x.Value).Side == 2).Sum(k => ((TradeUMS)k.Value).LastPx / 100000000.0 * ((TradeUMS)k.Value).LastQty) / objnetPosition.SellQty;

                objnetPosition.NetQty = objnetPosition.BuyQty - objnetPosition.SellQty;
                // BuyValue and SellValue are not filled in this method, so NetValue is built from
                // averages times quantities.
                objnetPosition.NetValue = Convert.ToInt64((objnetPosition.AvgBuyRate *
                            objnetPosition.BuyQty) - (objnetPosition.AvgSellRate * objnetPosition.SellQty));

                if (objnetPosition.NetQty != 0)
                {
                    objnetPosition.BEP = Convert.ToInt64(objnetPosition.NetValue / objnetPosition.NetQty);
                }

                #region RealPL

                // Calculate RealPL
                // If "Sell Qty >0 & Buy Qty >0" then

                if ((objnetPosition.SellQty > 0) && (objnetPosition.BuyQty > 0))
                {
                    int qty = 0;
                    if (objnetPosition.BuyQty <= objnetPosition.SellQty)
                        qty = objnetPosition.BuyQty;
                    if (objnetPosition.BuyQty >= objnetPosition.SellQty)
                        qty = objnetPosition.SellQty;


                    objnetPosition.RealPL = Convert.ToInt64((objnetPosition.AvgSellRate -
                            objnetPosition.AvgBuyRate) * qty);
                }
                #endregion

                if (InitEndPriceLoad.objScripDetailsConDict.Count > 0 && InitEndPriceLoad.objScripDetailsConDict.Any(s => s.Key == Convert.ToInt32(objnetPosition.ScripCode)))
                {
                    double ltp = 0;
                    // Last rate converted with the fixed arguments 100 and 2.
                    ltp = Convert.ToDouble(CommonFunctions.DisplayInDecimalFormat(InitEndPriceLoad.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].lastTradeRateL,
                    100, 2));
                    #region UnRealPL

                    // Calculate UnRealPL
                    // If "Net Qty >0" then
                    // = ((LTP - BuyAvgValue) * NetQty)
                    // If "Net Qty <0" then
                    // = ((SellAvgValue - LTP) * Abs(NetQty))

                    if (objnetPosition.NetQty > 0)
                    {
                        long UnRealPL = Convert.ToInt64((ltp - objnetPosition.AvgBuyRate)
                                * (objnetPosition.NetQty));
                        objnetPosition.UnRealPL = UnRealPL;
                    }
                    else if (objnetPosition.NetQty < 0)
                    {
                        long UnRealPL = Convert.ToInt64((objnetPosition.AvgSellRate - ltp)
                                * (Math.Abs(objnetPosition.NetQty)));
                        objnetPosition.UnRealPL = UnRealPL;
                    }
                    #endregion
                }

                #region OtherProperty
                objnetPosition.NetPL = objnetPosition.RealPL + objnetPosition.UnRealPL;

                // Values are cleared before storing, so rows in this dictionary carry their
                // amounts in GrossPurchase and GrossSell.
                objnetPosition.BuyValue = 0;
                objnetPosition.SellValue = 0;

                // Calculate GrsPurchase & GrsSell
                objnetPosition.GrossPurchase = objnetPosition.AvgBuyRate * objnetPosition.BuyQty;
                objnetPosition.GrossSell = objnetPosition.AvgSellRate * objnetPosition.SellQty;
                objnetPosition.ISINNum = objnetPosition.ISINNum;
                #endregion
                MemoryManager.NetPositionSWDetailsDemoDict.AddOrUpdate(key, objnetPosition,
                    (k, oldValue) => objnetPosition); //Item param is the new value for the key you want

                // First argument is the scrip code as text; the list holds every row for that
                // scrip, one per client.
                if (OnTradeReceivedSWD != null)
                    OnTradeReceivedSWD(scripCode.ToString(), MemoryManager.NetPositionSWDetailsDemoDict.Where(s => ((NetPosition)s.Value).ScripCode == scripCode).ToList());
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Builds one alert text per capital-info detail and shows it through CustomMessageBoxVM
        /// with a severity chosen by percentage band. The text gets the segment, the capital status
        /// and, for session trader ids 0 and 200, the collateral amounts; a null message, a null
        /// list or an empty list shows nothing.
        /// </summary>
        public static void ProcessCapInfoUMS(Model.ETIMessageStructure.ECapitalInfoUMS oECapitalInfoUMS)
        {
            try
            {
               
                if (oECapitalInfoUMS != null)
                {
                    if (oECapitalInfoUMS.lstCapitalInfoUMSDet != null && oECapitalInfoUMS.lstCapitalInfoUMSDet.Count > 0)
                    {
                        foreach (var tmp in oECapitalInfoUMS.lstCapitalInfoUMSDet)
                        {
                            StringBuilder sb = new StringBuilder();
                            string segmentType = string.Empty;
                            var capInfo = (Model.ETIMessageStructure.ECapitalInfoUMSDet)tmp;
                            // SegmentType holds a character code: parsing it as an int and casting
                            // to char turns, for example, "49" into "1". A non-numeric SegmentType
                            // throws, and since the loop is inside the try, the remaining details
                            // are skipped.
                            capInfo.SegmentType = ((char)Convert.ToInt32(capInfo.SegmentType)).ToString();

                            // Segment "1" is tested on its own; "3", "2", "8" and "9" form a
                            // separate chain. An unlisted code leaves segmentType empty and the
                            // text without a segment part.
                            if (capInfo.SegmentType == "1")
                            {
                                segmentType = "Capital & Collateral Info";
                                sb.Append(capInfo.Message + "in (Segment: Equity");
                            }
                            if (capInfo.SegmentType == "3")
                            {
                                segmentType = "Capital & Collateral Info";
                                sb.Append(capInfo.Message + "in (Segment: WDM/G-Sec");
                            }
                            else if (capInfo.SegmentType == "2")
                            {
                                segmentType = "Capital & Collateral Info";
                                sb.Append(capInfo.Message + "in (Segment: Currency/NDX");
                            }
                            else if (capInfo.SegmentType == "8")
                            {
                                segmentType = "Capital & Collateral Info";
                                sb.Append(capInfo.Message + "in (Segment: Commodity");
                            }
                            else if (capInfo.SegmentType == "9" )
                            {
                                segmentType = "Capital & Collateral Info";
                                sb.Append(capInfo.Message + "in (Segment: EURIBOR ");
                            }
                            // Status 1 and 2 append their phrase; any other status appends
                            // nothing.
                            if (capInfo.CapitalStatusNew == 1)
                            {
                                sb.Append("exceeded 100 DFC %");
                            }
                            else if (capInfo.CapitalStatusNew == 2)
                            {
                                sb.Append("reached below 100 DFC %");
                            }

                            // Collateral amounts are printed as the quotient and the remainder by
                            // 100, joined with a dot.
                            if (SettingsSharedMemory2.GETInstance.TraderId == 0 || SettingsSharedMemory2.GETInstance.TraderId == 200)
                            {
                                sb.Append(string.Format(". Total Collateral: {0}.{1}",capInfo.TotalCollateral/100, capInfo.TotalCollateral%100));
                                sb.Append(string.Format(". Utilised Collateral: {0}.{1}",capInfo.UtilizedCollateral/100, capInfo.UtilizedCollateral%100));
                            }                                                      

                            // Bands are tested in order: below 7000, 7000 to 7999, 8000 to 8999,
                            // and 9000 or more. The first three show a "Warning" dialog and the
                            // last a "Critical" one, each only while its flag is 0, and a dialog
                            // may appear for every detail entry.
                            if (capInfo.Percentage < 7000 && i070 == 0)
                                ViewModel.CustomMessageBoxVM.GetInstance.ShowDialog(capInfo.SegmentType, segmentType, sb.ToString(), "Warning");

                            else if (capInfo.Percentage < 8000 && capInfo.Percentage >= 7000 && i7080 == 0)
                                ViewModel.CustomMessageBoxVM.GetInstance.ShowDialog(capInfo.SegmentType, segmentType, sb.ToString(), "Warning");

                            else if (capInfo.Percentage < 9000 && capInfo.Percentage >= 8000 && i8090 == 0)
                                ViewModel.CustomMessageBoxVM.GetInstance.ShowDialog(capInfo.SegmentType, segmentType, sb.ToString(), "Warning");

                            else if (capInfo.Percentage >= 9000 && i90100 == 0)
                                ViewModel.CustomMessageBoxVM.GetInstance.ShowDialog(capInfo.SegmentType, segmentType, sb.ToString(), "Critical");
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Shows the reactivation message for trader ids other than 0 and 200, the reverse of the
        /// condition under which ProcessCapInfoUMS adds collateral amounts; the id tested is the
        /// one carried in the message, not the session's.
        /// </summary>
        internal static void ProcessBrokerReactivation(Model.ETIMessageStructure.EBrokerReactivation oBrokerReactivation)
        {
            try
            {
                if (oBrokerReactivation != null)
                {
                    if (oBrokerReactivation.TraderId != 0 && oBrokerReactivation.TraderId != 200)
                    {
                        // MessageBox.Show is modal and blocks the calling thread until the user
                        // closes it.
                        System.Windows.MessageBox.Show(oBrokerReactivation.Message, "Broker Reactivation", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk);
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Shows a suspension notice whose text depends on the trimmed Reason code. Codes 2 and 5
        /// add two lines about obligations and reactivation; an unrecognised code shows nothing,
        /// and a null Reason throws and is logged.
        /// </summary>
        internal static void ProcessBrokerSuspension(Model.ETIMessageStructure.EBrokerSuspension oBrokerSuspension)
        {
            try
            {
                if (oBrokerSuspension != null)
                {
                    StringBuilder sb = new StringBuilder();
                    // Reason is trimmed before every comparison, so surrounding spaces in the
                    // message do not change which notice is shown.
                    if (oBrokerSuspension.Reason.Trim() == "REASON_1")
                    {
                        sb.AppendLine("Trading facility has been suspended.");
                        sb.AppendLine("Reason: suspension code 1.");
                        sb.AppendLine("New orders will not be accepted until the suspension is revoked.");
                        sb.AppendLine("Please contact your administrator for further details.");
                        // Each notice is shown with a blocking modal MessageBox, so this call
                        // returns only after the user closes it.
                        System.Windows.MessageBox.Show(sb.ToString(), "Broker Suspension", System.Windows.MessageBoxButton.OK);
                    }
                    else if (oBrokerSuspension.Reason.Trim() == "REASON_2")
                    {
                        sb.AppendLine("Trading facility has been suspended.");
                        sb.AppendLine("Reason: suspension code 2.");
                        sb.AppendLine("New orders will not be accepted until the suspension is revoked.");
                        sb.AppendLine("Please contact your administrator for further details.");
                        sb.AppendLine("Outstanding obligations must be cleared before reactivation.");
                        sb.AppendLine("Reactivation will be intimated separately.");
                        System.Windows.MessageBox.Show(sb.ToString(), "Broker Suspension", System.Windows.MessageBoxButton.OK);
                    }
                    else if (oBrokerSuspension.Reason.Trim() == "REASON_3")
                    {
                        sb.AppendLine("Trading facility has been suspended.");
                        sb.AppendLine("Reason: suspension code 3.");
                        sb.AppendLine("New orders will not be accepted until the suspension is revoked.");
                        sb.AppendLine("Please contact your administrator for further details.");
                        System.Windows.MessageBox.Show(sb.ToString(), "Broker Suspension", System.Windows.MessageBoxButton.OK);
                    }
                    else if (oBrokerSuspension.Reason.Trim() == "REASON_4")
                    {
                        sb.AppendLine("Trading facility has been suspended.");
                        sb.AppendLine("Reason: suspension code 4.");
                        sb.AppendLine("New orders will not be accepted until the suspension is revoked.");
                        sb.AppendLine("Please contact your administrator for further details.");
                        System.Windows.MessageBox.Show(sb.ToString(), "Broker Suspension", System.Windows.MessageBoxButton.OK);
                    }
                    else if (oBrokerSuspension.Reason.Trim() == "REASON_5")
                    {
                        sb.AppendLine("Trading facility has been suspended.");
                        sb.AppendLine("Reason: suspension code 5.");
                        sb.AppendLine("New orders will not be accepted until the suspension is revoked.");
                        sb.AppendLine("Please contact your administrator for further details.");
                        sb.AppendLine("Outstanding obligations must be cleared before reactivation.");
                        sb.AppendLine("Reactivation will be intimated separately.");
                        System.Windows.MessageBox.Show(sb.ToString(), "Broker Suspension", System.Windows.MessageBoxButton.OK);
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Performs the same rebuild as ProcessNetPositionSWCWDetailsDemoCopy but stores into
        /// NetPositionCWDetailsDemoDict under key scrip_client, looks the scrip name up in the
        /// ZALVITRO master, and sends OnTradeReceivedCWSWD every row of this client.
        /// </summary>
        public static void ProcessNetPositionCWSWDetailsDemoCopy(Object oTrade)
        {
            try
            {
                NetPosition objnetPosition = new NetPosition();
                TradeUMS trade = new TradeUMS();
                trade = (TradeUMS)oTrade;

                string traderID = trade.TraderId.ToString();
                string clientID = trade.FreeText1.Trim();
                string clientType = Enum.GetName(typeof(Enumerations.AccountType), trade.AccountType);
                long scripCode = trade.ScripCode;
                // Key is scrip_client, matching ProcessNetPositionCWSWDetailsDemo, so both write
                // the same rows.
                string key = string.Format("{0}_{1}", scripCode, clientID);
                objnetPosition.ScripCode = scripCode;
                objnetPosition.ClientId = clientID;
                objnetPosition.ClientType = clientType;
                objnetPosition.TraderId = traderID;
                // The name shown is the first matching ScripId from the ZALVITRO master, found by a
                // full scan. It is null if the scrip is not in that master.
                objnetPosition.ScripName = MasterSharedMemory.objMastertxtDictBaseZALVITRO.Where(x => x.Value.ScripCode ==
                    trade.ScripCode).Select(x => x.Value.ScripId).FirstOrDefault();

                objnetPosition.ISINNum = trade.ISIN;

                int totalBuy = MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 1).Count();
                int totalSell = MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                        && ((TradeUMS)x.Value).Side == 2).Count();
                if (totalBuy > 0) objnetPosition.AvgBuyRate = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode
                                && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                && ((TradeUMS)x.Value).Side == 1)).Average(k => ((TradeUMS)k.Value).LastPx) / 100000000;

                if (totalSell > 0) objnetPosition.AvgSellRate = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode
                                && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                && ((TradeUMS)x.Value).Side == 2)).Average(k => ((TradeUMS)k.Value).LastPx) / 100000000;

                if (totalSell > 0) objnetPosition.SellQty = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == Convert.ToInt32(scripCode) && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                       && ((TradeUMS)x.Value).Side == 2)).Sum(k => ((TradeUMS)k.Value).LastQty);

                if (totalBuy > 0) objnetPosition.BuyQty = (MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == Convert.ToInt32(scripCode) && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                       && ((TradeUMS)x.Value).Side == 1)).Sum(k => ((TradeUMS)k.Value).LastQty);
                // Weighted average replaces the plain mean, with the same formula as in the
                // scrip-wise detail rebuild.
                if (objnetPosition.BuyQty > 0) objnetPosition.AvgBuyRate = MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                       && ((TradeUMS)x.Value).Side == 1).Sum(k => ((TradeUMS)k.Value).LastPx / 100000000.0 * ((TradeUMS)k.Value).LastQty) / objnetPosition.BuyQty;
                if (objnetPosition.SellQty > 0) objnetPosition.AvgSellRate = MemoryManager.TradeMemoryConDict.Where(x => ((TradeUMS)x.Value).ScripCode == scripCode && ((TradeUMS)x.Value).FreeText1.Trim() == clientID
                                       && ((TradeUMS)x.Value).Side == 2).Sum(k => ((TradeUMS)k.Value).LastPx / 100000000.0 * ((TradeUMS)k.Value).LastQty) / objnetPosition.SellQty;

                objnetPosition.NetQty = objnetPosition.BuyQty - objnetPosition.SellQty;
                objnetPosition.NetValue = Convert.ToInt64((objnetPosition.AvgBuyRate *
                            objnetPosition.BuyQty) - (objnetPosition.AvgSellRate * objnetPosition.SellQty));

                if (objnetPosition.NetQty != 0)
                {
                    objnetPosition.BEP = Convert.ToInt64(objnetPosition.NetValue / objnetPosition.NetQty);
                }

                #region RealPL

                // Calculate RealPL
                // If "Sell Qty >0 & Buy Qty >0" then

                if ((objnetPosition.SellQty > 0) && (objnetPosition.BuyQty > 0))
                {
                    int qty = 0;
                    if (objnetPosition.BuyQty <= objnetPosition.SellQty)
                        qty = objnetPosition.BuyQty;
                    if (objnetPosition.BuyQty >= objnetPosition.SellQty)
                        qty = objnetPosition.SellQty;


                    objnetPosition.RealPL = Convert.ToInt64((objnetPosition.AvgSellRate -
                            objnetPosition.AvgBuyRate) * qty);
                }
                #endregion

                if (InitEndPriceLoad.objScripDetailsConDict.Count > 0 && InitEndPriceLoad.objScripDetailsConDict.Any(s => s.Key == Convert.ToInt32(objnetPosition.ScripCode)))
                {
                    double ltp = 0;
                    // Last rate converted with the fixed arguments 100 and 2.
                    ltp = Convert.ToDouble(CommonFunctions.DisplayInDecimalFormat(InitEndPriceLoad.objScripDetailsConDict[Convert.ToInt32(objnetPosition.ScripCode)].lastTradeRateL,
                    100, 2));
                    #region UnRealPL

                    // Calculate UnRealPL
                    // If "Net Qty >0" then
                    // = ((LTP - BuyAvgValue) * NetQty)
                    // If "Net Qty <0" then
                    // = ((SellAvgValue - LTP) * Abs(NetQty))

                    if (objnetPosition.NetQty > 0)
                    {
                        long UnRealPL = Convert.ToInt64((ltp - objnetPosition.AvgBuyRate)
                                * (objnetPosition.NetQty));
                        objnetPosition.UnRealPL = UnRealPL;
                    }
                    else if (objnetPosition.NetQty < 0)
                    {
                        long UnRealPL = Convert.ToInt64((objnetPosition.AvgSellRate - ltp)
                                * (Math.Abs(objnetPosition.NetQty)));
                        objnetPosition.UnRealPL = UnRealPL;
                    }
                    #endregion
                }

                #region OtherProperty
                objnetPosition.NetPL = objnetPosition.RealPL + objnetPosition.UnRealPL;

                // Values are cleared before storing, as in the scrip-wise detail rebuild.
                objnetPosition.BuyValue = 0;
                objnetPosition.SellValue = 0;

                // Calculate GrsPurchase & GrsSell
                objnetPosition.GrossPurchase = objnetPosition.AvgBuyRate * objnetPosition.BuyQty;
                objnetPosition.GrossSell = objnetPosition.AvgSellRate * objnetPosition.SellQty;
                #endregion                 

                MemoryManager.NetPositionCWDetailsDemoDict.AddOrUpdate(key, objnetPosition,
                    (k, oldValue) => objnetPosition); //Item param is the new value for the key you want

                // Rows are selected by ClientId, so one client's rows across all scrips are sent
                // together.
                if (OnTradeReceivedCWSWD != null)
                    OnTradeReceivedCWSWD(clientID, MemoryManager.NetPositionCWDetailsDemoDict.Where(s => ((NetPosition)s.Value).ClientId == clientID).ToList());
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
    }
}
