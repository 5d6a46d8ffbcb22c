/*
 * Keeps four observable tables of net positions for display, rebuilt piece by piece from batches
 * of NetPosition records that UMSProcessor raises through its trade events. The static constructor
 * attaches one update method to each event. Initialize creates the collections and registers each
 * one with WPF against its own lock object, so it has to run before the first batch arrives. Most
 * update methods check the user's role, group the batch by a role-specific key, and add up
 * quantities, values and profit figures per group. They then scale raw amounts down by a power of
 * ten and format display strings. UpsertRow swaps each group's new row in place of the row with
 * the same key, or appends it, while holding that collection's lock.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Trade;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using static CommonFrontEnd.Common.CommonFunctions;

namespace CommonFrontEnd.SharedMemories
{
    /// <summary>
    /// Every member is static, so the collections, locks and event wiring are shared by all code in
    /// the application that touches this class.
    /// </summary>
    public class NetPositionMemory
    {
        #region Collections OCF

        /// <summary>
        /// Holds one row per client and client type for the trader and seller roles, or one row per
        /// trader for the checker role. UpdateClientNetPosition writes it, and Initialize creates
        /// it.
        /// </summary>
        public static ObservableCollection<ClientWisePositionModel> NetPositionCWDataCollection { get; set; }

        /// <summary>
        /// Holds one row per scrip code, written by UpdateScripNetPosition whatever the role.
        /// </summary>
        public static ObservableCollection<ScripWisePositionModel> NetPositionSWDataCollection { get; set; }

        /// <summary>
        /// Rows are keyed by client, client type and scrip code for the trader and seller roles, or
        /// by trader and scrip code for checkers. UpdateScripNetPositionDetail writes them.
        /// </summary>
        public static ObservableCollection<ScripWiseDetailPositionModel> NetPositionSWCWDataCollection { get; set; }

        /// <summary>
        /// Rows are keyed by scrip name, client type and client for the trader and seller roles, or
        /// by trader and scrip code for checkers. UpdateCWSWDNetPosition writes them.
        /// </summary>
        public static ObservableCollection<CWSWDetailPositionModel> NetPositionCWSWDataCollection { get; set; }
        public static ObservableCollection<TradeUMS> TraderTradeDataCollection { get; set; }



        #endregion Collections OCF


        #region Lock Objects

        /// <summary>
        /// Each of these four lock objects belongs to one collection. It is used both in
        /// Initialize's synchronization registration and in that collection's UpsertRow calls.
        /// Pairing a collection with a different object at either place would let WPF read it while
        /// a writer changes it.
        /// </summary>
        private static object collectionCWLockObject = new object();
        private static object collectionSWLockObject = new object();
        private static object collectionSWCWLockObject = new object();
        private static object collectionCWSWLockObject = new object();
        private static object TraderTradeCWSWLockObject = new object();

        #endregion Lock Objects

        /// <summary>
        /// The positions and trades that the trade processors work out (UMSProcessor's events) are
        /// handed to these memories, once.
        /// </summary>
        static NetPositionMemory()
        {
            // A static constructor runs once, before the first use of any static member such as
            // Initialize, so each handler is attached only a single time. A batch raised after
            // this point but before Initialize assigns the collections reaches UpsertRow with a
            // null collection and ends in the handler's catch.
            Processor.UMSProcessor.OnTradeReceivedCW += UpdateClientNetPosition;
            Processor.UMSProcessor.OnTradeReceivedSW += UpdateScripNetPosition;
            Processor.UMSProcessor.OnTradeReceivedSWD += UpdateScripNetPositionDetail;
            Processor.UMSProcessor.OnTradeReceivedCWSWD += UpdateCWSWDNetPosition;
            Processor.UMSProcessor.OnTradeReceivedTrader += UpdateTraderTradeData;
        }




        #region Initialize

        /// <summary>
        /// Creates fresh, empty collections and registers each with its lock. Calling it again
        /// replaces the instances, so views still bound to the old ones stop receiving updates. The
        /// assignments come before the delegate is handed to ScreenUpdate, so the registration sees
        /// the new instances.
        /// </summary>
        public static void Initialize()
        {
            NetPositionCWDataCollection = new ObservableCollection<ClientWisePositionModel>();
            NetPositionSWDataCollection = new ObservableCollection<ScripWisePositionModel>();
            NetPositionSWCWDataCollection = new ObservableCollection<ScripWiseDetailPositionModel>();
            NetPositionCWSWDataCollection = new ObservableCollection<CWSWDetailPositionModel>();

            // After a collection is registered with EnableCollectionSynchronization, WPF takes the
            // paired lock whenever it reads that collection. Code on other threads that changes
            // the collection must take the same lock, which UpsertRow does. The registrations run
            // inside the delegate given to ScreenUpdate.
            ScreenUpdate(() =>
            {
            System.Windows.Data.BindingOperations.EnableCollectionSynchronization(NetPositionCWDataCollection, collectionCWLockObject);
            System.Windows.Data.BindingOperations.EnableCollectionSynchronization(NetPositionSWDataCollection, collectionSWLockObject);
            System.Windows.Data.BindingOperations.EnableCollectionSynchronization(NetPositionSWCWDataCollection, collectionSWCWLockObject);
            System.Windows.Data.BindingOperations.EnableCollectionSynchronization(NetPositionCWSWDataCollection, collectionCWSWLockObject);
            });
        }

        #endregion Initialize

        #region Methods
        /// <summary>
        /// Builds client-level totals from a batch of keyed NetPosition values, producing one row
        /// per group. Users whose role is not trader, seller or checker get no update. A null Role
        /// throws at the first comparison, before any try block is entered.
        /// </summary>
        public static void UpdateClientNetPosition(string ClientId, List<KeyValuePair<string, object>> Obj)
        {
            if (UTP.Printers.GETInstance.Role.ToLower() == CommonFrontEnd.Global.Constants.TRADER_ROLE || UTP.Printers.GETInstance.Role.ToLower() == CommonFrontEnd.Global.Constants.SELLER_ROLE)
            {

                try
                {
                    // The key joins ClientId and ClientType with DISPLAY_SPLIT_CHARACTER, so a
                    // client's positions in every scrip land in one group. For example, two
                    // records for client C1 under one client type but in different scrips form a
                    // single group and row. This grouping is not parallel, so groups come out in
                    // the order their keys first appear in Obj.
                    var posGroups = Obj.GroupBy(pos => ((NetPosition)pos.Value).ClientId + CommonFrontEnd.Global.Constants.DISPLAY_SPLIT_CHARACTER + ((NetPosition)pos.Value).ClientType,
                                                                           pos => pos.Value, (key, cData) => new
                                                                           {
                                                                               clientKey = key,
                                                                               clientData = cData.ToList()
                                                                           });


                    // An empty batch gives no groups and leaves the collection unchanged. One try
                    // wraps the whole loop, so an exception in one group stops the groups after
                    // it, while rows already upserted stay in place.
                    foreach (var item in posGroups)
                    {
                        NetPosition _FirstNetPosition = new NetPosition();
                        // A group always has at least one record, so FirstOrDefault returns a
                        // record here. The row's identity fields are copied from this first
                        // record.
                        _FirstNetPosition = (NetPosition)item.clientData.FirstOrDefault();
                        // If the objScripMasterDictAll indexer throws for a scrip code it lacks,
                        // the catch logs the error and the groups not yet reached are skipped.
                        Int64 QuantityMultiplier = MasterSharedMemory.objScripMasterDictAll[_FirstNetPosition.ScripCode].QuantityMultiplier;
                        int Precision = MasterSharedMemory.objScripMasterDictAll[_FirstNetPosition.ScripCode].Precision;

                        ClientWisePositionModel _NetPostionClinetView = new ClientWisePositionModel();
                        _NetPostionClinetView.TraderId = _FirstNetPosition.TraderId;
                        _NetPostionClinetView.ClientId = _FirstNetPosition.ClientId;
                        _NetPostionClinetView.ClientType = _FirstNetPosition.ClientType;
                        // GrossPurchase and GrossSell add up across all of the client's scrips and
                        // stay in raw units. Only the display strings and the later fields are
                        // scaled down.
                        _NetPostionClinetView.GrossPurchase = item.clientData.Sum(_netpos => ((NetPosition)_netpos).GrossPurchase);
                        _NetPostionClinetView.GrossSell = item.clientData.Sum(_netpos => ((NetPosition)_netpos).GrossSell);
                        // NetValue and NetValueD hold the raw difference here and are divided by
                        // 10^MaxDecimalPoint further down. With GrossPurchase 1,500,000, GrossSell
                        // 1,000,000 and MaxDecimalPoint 4, both start at 500,000 and end at 50.
                        _NetPostionClinetView.NetValue = Convert.ToInt64(_NetPostionClinetView.GrossPurchase - _NetPostionClinetView.GrossSell);
                        _NetPostionClinetView.NetValueD = (_NetPostionClinetView.GrossPurchase - _NetPostionClinetView.GrossSell);
                        // The gross strings divide the raw amount by 10^MaxDecimalPoint and always
                        // use PRECISION_2_STRING_FORMAT, whatever the scrip's precision. With
                        // MaxDecimalPoint 4, a GrossPurchase of 1,234,500 is formatted from
                        // 123.45.
                        _NetPostionClinetView.GrossPurchaseString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, ((_NetPostionClinetView.GrossPurchase) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                        _NetPostionClinetView.GrossSellString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, ((_NetPostionClinetView.GrossSell) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));

                        // GetNetPositionRealandUnrealPL runs on every record before the NetPL,
                        // RealPL and UnRealPL sums, and those sums read the records after the
                        // call. Moving the sums above this line would total whatever the records
                        // held before it.
                        item.clientData.ForEach(_Position => CommonFunctions.GetNetPositionRealandUnrealPL((NetPosition)_Position));

                        Int64 _NetPL = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.NetPL);
                        // Convert.ToInt64 rounds the scaled double to the nearest whole number,
                        // and halves go to the even neighbour. With MaxDecimalPoint 4, a summed
                        // NetPL of 12,345 becomes 1, 25,000 becomes 2 and 35,000 becomes 4.
                        _NetPostionClinetView.NetPL = Convert.ToInt64(_NetPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                        // This scales the raw difference stored earlier. NetValue is rounded to a
                        // whole number, while NetValueD keeps the fraction, so 5,000 raw gives
                        // NetValue 0 but NetValueD 0.5 at MaxDecimalPoint 4.
                        _NetPostionClinetView.NetValue = Convert.ToInt64(_NetPostionClinetView.NetValue / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                        _NetPostionClinetView.NetValueD = _NetPostionClinetView.NetValueD / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint);
                        // RealPL and UnRealPL are summed from the updated records and scaled and
                        // rounded the same way as NetPL.
                        Int64 _TotalRealPL = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.RealPL);
                        _NetPostionClinetView.RealPL = Convert.ToInt64(_TotalRealPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));

                        Int64 _TotalUnRealPL = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.UnRealPL);
                        _NetPostionClinetView.UnRealPL = Convert.ToInt64(_TotalUnRealPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));

                        // The client's row replaces the one shown for it before.
                        UpsertRow(NetPositionCWDataCollection, collectionCWLockObject, x => x.ClientId == _NetPostionClinetView.ClientId && x.ClientType == _NetPostionClinetView.ClientType, _NetPostionClinetView);
                    }


                }
                catch (Exception exp)
                {
                    // The error is logged under the NPC constant and the method returns normally,
                    // so exceptions thrown inside the try do not reach the event raiser.
                    ExceptionUtility.LogError(exp, -1, CommonFrontEnd.Global.Constants.NPC);
                }
            }
            else if (UTP.Printers.GETInstance.Role.ToLower() == CommonFrontEnd.Global.Constants.CHECKER_ROLE)
            {
                try
                {
                    // For checkers the only key is TraderId, so every client and scrip traded
                    // under one trader merges into a single row. For example, two clients of the
                    // same trader across three scrips give one group.
                    var posGroups = Obj.GroupBy(pos => ((NetPosition)pos.Value).TraderId,
                                                                           pos => pos.Value, (key, cData) => new
                                                                           {
                                                                               clientKey = key,
                                                                               clientData = cData.ToList()
                                                                           });


                    foreach (var item in posGroups)
                    {
                        NetPosition _FirstNetPosition = new NetPosition();
                        // The client fields on a checker row come from whichever record is first
                        // in the trader's group, even though that group can span several clients
                        // and client types.
                        _FirstNetPosition = (NetPosition)item.clientData.FirstOrDefault();
                        Int64 QuantityMultiplier = MasterSharedMemory.objScripMasterDictAll[_FirstNetPosition.ScripCode].QuantityMultiplier;
                        int Precision = MasterSharedMemory.objScripMasterDictAll[_FirstNetPosition.ScripCode].Precision;

                        ClientWisePositionModel _NetPostionClinetView = new ClientWisePositionModel();
                        _NetPostionClinetView.TraderId = _FirstNetPosition.TraderId;
                        // TraderIdString is set only in the checker branch, formatted with
                        // STRING_INT. Trader and seller rows leave it at the model's default.
                        _NetPostionClinetView.TraderIdString = string.Format(CommonFrontEnd.Global.Constants.STRING_INT, _FirstNetPosition.TraderId);
                        _NetPostionClinetView.ClientId = _FirstNetPosition.ClientId;
                        _NetPostionClinetView.ClientType = _FirstNetPosition.ClientType;
                        _NetPostionClinetView.GrossPurchase = item.clientData.Sum(_netpos => ((NetPosition)_netpos).GrossPurchase);
                        _NetPostionClinetView.GrossSell = item.clientData.Sum(_netpos => ((NetPosition)_netpos).GrossSell);
                        _NetPostionClinetView.NetValue = Convert.ToInt64(_NetPostionClinetView.GrossPurchase - _NetPostionClinetView.GrossSell);
                        // In this branch NetValueD is first stored as a whole number, and it is
                        // divided down further below.
                        _NetPostionClinetView.NetValueD = Convert.ToInt64(_NetPostionClinetView.GrossPurchase - _NetPostionClinetView.GrossSell);
                        _NetPostionClinetView.GrossPurchaseString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, ((_NetPostionClinetView.GrossPurchase) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                        _NetPostionClinetView.GrossSellString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, ((_NetPostionClinetView.GrossSell) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));

                        item.clientData.ForEach(_Position => CommonFunctions.GetNetPositionRealandUnrealPL((NetPosition)_Position));

                        Int64 _NetPL = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.NetPL);
                        _NetPostionClinetView.NetPL = Convert.ToInt64(_NetPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                        _NetPostionClinetView.NetValue = Convert.ToInt64(_NetPostionClinetView.NetValue / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                        // The value divided here was rounded when it was stored. If the gross
                        // figures carry a fraction, say a raw difference of 500,000.6, the stored
                        // 500,001 becomes 50.0001 at MaxDecimalPoint 4.
                        _NetPostionClinetView.NetValueD = _NetPostionClinetView.NetValueD / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint);
                        Int64 _TotalRealPL = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.RealPL);
                        _NetPostionClinetView.RealPL = Convert.ToInt64(_TotalRealPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));

                        Int64 _TotalUnRealPL = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.UnRealPL);
                        _NetPostionClinetView.UnRealPL = Convert.ToInt64(_TotalUnRealPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                        // Matching on TraderId alone keeps one row per trader, and a group for a
                        // trader not yet shown is appended at the end.
                        UpsertRow(NetPositionCWDataCollection, collectionCWLockObject, x => x.TraderId == _NetPostionClinetView.TraderId, _NetPostionClinetView);
                    }


                }
                catch (Exception exp)
                {
                    ExceptionUtility.LogError(exp, -1, CommonFrontEnd.Global.Constants.NPC);
                }
            }
        }

        /// <summary>
        /// Builds one row per scrip code, whatever the user's role, because no role check is made.
        /// Each row carries summed quantities, average rates from DisplayInDecimalFormat, a net
        /// value and a break-even figure for non-zero net quantities.
        /// </summary>
        public static void UpdateScripNetPosition(string scripId, List<KeyValuePair<string, object>> Obj)
        {
            try
            {
                // AsParallel makes this a PLINQ query without AsOrdered, so neither the order of
                // the groups nor the order of records inside a group follows Obj. The foreach
                // still runs the group bodies one at a time on the calling thread. Exceptions from
                // the parallel grouping come wrapped in an AggregateException, which the catch
                // below still takes.
                var posGroups = Obj.AsParallel().GroupBy(pos => ((NetPosition)pos.Value).ScripCode,
                                                                           pos => pos.Value, (key, cData) => new
                                                                           {
                                                                               scripKey = key,
                                                                               scripData = cData.ToList()
                                                                           });


                foreach (var item in posGroups)
                {
                    NetPosition _FirstNetPosition = new NetPosition();
                    // ClientId, TraderId and the name fields come from the first record. Because
                    // the query is unordered, that record may differ from batch to batch when
                    // several clients hold the scrip.
                    _FirstNetPosition = (NetPosition)item.scripData.FirstOrDefault();
                    ScripWisePositionModel _NetPositionSWView = new ScripWisePositionModel();
                    _NetPositionSWView.ClientId = _FirstNetPosition.ClientId;
                    _NetPositionSWView.ScripCode = _FirstNetPosition.ScripCode;
                    _NetPositionSWView.ScripName = _FirstNetPosition.ScripName;
                    _NetPositionSWView.ScripID = _FirstNetPosition.ScripId;
                    _NetPositionSWView.ISINNum = _FirstNetPosition.ISINNum;
                    _NetPositionSWView.TraderId = _FirstNetPosition.TraderId;
                    // BuyQty and SellQty add up across every client holding the scrip in this
                    // batch.
                    _NetPositionSWView.BuyQty = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.BuyQty);
                    _NetPositionSWView.SellQty = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.SellQty);
                    Int64 QuantityMultiplier = MasterSharedMemory.objScripMasterDictAll[_FirstNetPosition.ScripCode].QuantityMultiplier;
                    int Precision = MasterSharedMemory.objScripMasterDictAll[_FirstNetPosition.ScripCode].Precision;
                    double _NetPosBuyValueTotal = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.BuyValue);
                    double _NetPosBuyValueTotal1T1L = _NetPositionSWView.BuyQty * QuantityMultiplier * CommonFunctions.GetTradableLotValue(_NetPositionSWView.ScripCode);
                    _NetPositionSWView.AvgBuyRate = Convert.ToDouble(DisplayInDecimalFormat(_NetPosBuyValueTotal, _NetPosBuyValueTotal1T1L, Precision));
                    double _NetPosSellValueTotal = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.SellValue);
                    double _NetPosSellValueTotal1T1L = _NetPositionSWView.SellQty * QuantityMultiplier * CommonFunctions.GetTradableLotValue(_NetPositionSWView.ScripCode);
                    _NetPositionSWView.AvgSellRate = Convert.ToDouble(DisplayInDecimalFormat(_NetPosSellValueTotal, _NetPosSellValueTotal1T1L, Precision));
                    // Only a precision of exactly 4 selects the four-place format. Every other
                    // value, such as 2 or 0, uses PRECISION_2_STRING_FORMAT. In both cases the
                    // rate is divided by 10^MaxDecimalPoint before formatting.
                    if (Precision == 4)
                    {

                        _NetPositionSWView.AvgBuyRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_NetPositionSWView.AvgBuyRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                        _NetPositionSWView.AvgSellRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_NetPositionSWView.AvgSellRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                    }
                    else
                    {
                        _NetPositionSWView.AvgBuyRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, ((_NetPositionSWView.AvgBuyRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                        _NetPositionSWView.AvgSellRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, ((_NetPositionSWView.AvgSellRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                    }
                    // The 4DecimalCheck strings always use the four-place format, whatever the
                    // scrip's precision, so a four-place form exists even when the display strings
                    // show two places.
                    _NetPositionSWView.AvgBuyRateString4DecimalCheck = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_NetPositionSWView.AvgBuyRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                    _NetPositionSWView.AvgSellRateString4DecimalCheck = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_NetPositionSWView.AvgSellRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                    _NetPositionSWView.NetQty = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.NetQty);
                    // The net total subtracts the summed sell value from the summed buy value in
                    // raw units. It is then divided by a fixed 10^4 here, not by
                    // 10^MaxDecimalPoint as in the other methods. With buy 2,000,000 and sell
                    // 1,500,000, NetValue is 50 and NetValueD is 50.0.
                    double _NetPosNetTotal = _NetPosBuyValueTotal - _NetPosSellValueTotal;
                    _NetPositionSWView.NetValue = Convert.ToInt64(_NetPosNetTotal / Math.Pow(10, 4));
                    _NetPositionSWView.NetValueD = _NetPosNetTotal / Math.Pow(10, 4);
                    // A flat position with NetQty 0 skips the break-even block, which would
                    // otherwise divide by zero. BEP and BEPString then keep the new model's
                    // defaults.
                    if (_NetPositionSWView.NetQty != 0)
                    {
                        // NetValue is multiplied back by 10,000 before it is divided by net
                        // quantity times multiplier times lot value. With NetValue 50, NetQty 10,
                        // multiplier 1 and lot value 1, the result is 500,000 / 10 = 50,000.
                        // BEPString is then formatted from 50,000 / 10^4 = 5.
                        _NetPositionSWView.BEP = Convert.ToInt64((_NetPositionSWView.NetValue * 10000) / (_NetPositionSWView.NetQty * QuantityMultiplier * CommonFunctions.GetTradableLotValue(_NetPositionSWView.ScripCode)));
                        if (Precision == 4)
                            _NetPositionSWView.BEPString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_NetPositionSWView.BEP) / Math.Pow(10, 4)));
                        else
                            _NetPositionSWView.BEPString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, ((_NetPositionSWView.BEP) / Math.Pow(10, 4)));
                    }

                    // The scrip's row replaces the one shown for it before.
                    UpsertRow(NetPositionSWDataCollection, collectionSWLockObject, x => x.ScripCode == _NetPositionSWView.ScripCode, _NetPositionSWView);
                }
            }
            catch (Exception exp)
            {
                // The failure is logged and the groups of this batch not yet reached are left
                // unprocessed; rows already replaced stay.
                ExceptionUtility.LogError(exp, -1, CommonFrontEnd.Global.Constants.NPC);
            }

        }

        /// <summary>
        /// Builds per-client, per-scrip detail rows for the trader and seller roles, and
        /// per-trader, per-scrip rows for checkers. The two branches differ in where they get the
        /// multiplier and precision and in how they combine average rates.
        /// </summary>
        public static void UpdateScripNetPositionDetail(string scripId, List<KeyValuePair<string, object>> Obj)
        {
            if (UTP.Printers.GETInstance.Role.ToLower() == CommonFrontEnd.Global.Constants.TRADER_ROLE || UTP.Printers.GETInstance.Role.ToLower() == CommonFrontEnd.Global.Constants.SELLER_ROLE)
            {

                try
                {
                    try
                    {
                        // The key joins ClientId, ClientType and ScripCode, with ScripCode
                        // converted by ToString, so each group holds one client's records for one
                        // scrip.
                        var posGroups = Obj.AsParallel().GroupBy(pos => ((NetPosition)pos.Value).ClientId + CommonFrontEnd.Global.Constants.DISPLAY_SPLIT_CHARACTER + ((NetPosition)pos.Value).ClientType + CommonFrontEnd.Global.Constants.DISPLAY_SPLIT_CHARACTER + ((NetPosition)pos.Value).ScripCode.ToString(),
                                                                            pos => pos.Value, (key, cData) => new
                                                                            {
                                                                                scripKey = key,
                                                                                scripData = cData.ToList()
                                                                            });


                        foreach (var item in posGroups)
                        {
                            NetPosition _FirstNetPosition = new NetPosition();
                            _FirstNetPosition = (NetPosition)item.scripData.FirstOrDefault();
                            ScripWiseDetailPositionModel _netPositionSCWDData = new ScripWiseDetailPositionModel();
                            _netPositionSCWDData.TraderId = _FirstNetPosition.TraderId;
                            _netPositionSCWDData.ClientID = _FirstNetPosition.ClientId;
                            _netPositionSCWDData.ScripCode = _FirstNetPosition.ScripCode;
                            // In this branch, multiplier and precision come from
                            // GetQuantityMultiplier and GetDecimal for MODULE_ID_112 and the
                            // scrip's segment, not from objScripMasterDictAll. If Convert.ToInt32
                            // cannot turn the scrip code into an Int32, it throws and the catch
                            // logs the error.
                            string _seg = GetSegmentID(_FirstNetPosition.ScripCode);
                            Int64 QuantityMultiplier = CommonFunctions.GetQuantityMultiplier(_netPositionSCWDData.ScripCode, CommonFrontEnd.Global.Constants.MODULE_ID_112, _seg);
                            int Precision = GetDecimal(Convert.ToInt32(_FirstNetPosition.ScripCode), CommonFrontEnd.Global.Constants.MODULE_ID_112, _seg);

                            _netPositionSCWDData.BuyQty = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.BuyQty);
                            _netPositionSCWDData.SellQty = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.SellQty);
                            // Average rates are added together across the group's records, with no
                            // weighting by quantity. A group holding a single record therefore
                            // shows that record's own averages unchanged.
                            _netPositionSCWDData.AvgBuyRate = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.AvgBuyRate);
                            _netPositionSCWDData.AvgSellRate = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.AvgSellRate);

                            // The raw buy and sell value sums are used only to form the net value
                            // further down.
                            double _NetPosBuyValueTotal = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.BuyValue);
                            double _NetPosSellValueTotal = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.SellValue);


                            if (Precision == 4)
                            {
                                _netPositionSCWDData.AvgBuyRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionSCWDData.AvgBuyRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                                _netPositionSCWDData.AvgSellRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionSCWDData.AvgSellRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                            }
                            else
                            {
                                _netPositionSCWDData.AvgBuyRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, ((_netPositionSCWDData.AvgBuyRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                                _netPositionSCWDData.AvgSellRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, ((_netPositionSCWDData.AvgSellRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                            }
                            // As in the scrip-wise table, the 4DecimalCheck strings always use
                            // four places, whatever the precision.
                            _netPositionSCWDData.AvgBuyRateString4DecimalCheck = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionSCWDData.AvgBuyRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                            _netPositionSCWDData.AvgSellRateString4DecimalCheck = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionSCWDData.AvgSellRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));




                            // Here the net total is scaled by 10^MaxDecimalPoint. When
                            // MaxDecimalPoint is 4, the result equals the scrip-wise table's fixed
                            // 10^4 division, and it differs for any other setting.
                            _netPositionSCWDData.NetQty = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.NetQty);
                            double _NetPosNetTotal = _NetPosBuyValueTotal - _NetPosSellValueTotal;
                            _netPositionSCWDData.NetValue = Convert.ToInt64(_NetPosNetTotal / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                            _netPositionSCWDData.NetValueD = _NetPosNetTotal / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint);
                            // ClientType is part of this branch's grouping key, so the first
                            // record's value is the same for every record in the group.
                            _netPositionSCWDData.ClientType = _FirstNetPosition.ClientType;
                            // Each record's profit figures are worked out before the NetPL, RealPL
                            // and UnRealPL sums below read them.
                            item.scripData.ForEach(_Position => CommonFunctions.GetNetPositionRealandUnrealPL((NetPosition)_Position));
                            Int64 _NetPL = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.NetPL);
                            _netPositionSCWDData.NetPL = Convert.ToInt64(_NetPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                            Int64 _RealPL = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.RealPL);
                            _netPositionSCWDData.RealPL = Convert.ToInt64(_RealPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                            Int64 _UnRealPL = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.UnRealPL);
                            _netPositionSCWDData.UnRealPL = Convert.ToInt64(_UnRealPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                            // BEP is computed only for a non-zero net quantity; otherwise BEP and
                            // BEPString keep the model's defaults.
                            if (_netPositionSCWDData.NetQty != 0)
                            {
                                // This uses the same formula as the scrip-wise BEP, but BEPString
                                // divides by 10^MaxDecimalPoint rather than a fixed 10^4. The two
                                // strings agree only when MaxDecimalPoint is 4.
                                _netPositionSCWDData.BEP = Convert.ToInt64((_netPositionSCWDData.NetValue * 10000) / (_netPositionSCWDData.NetQty * QuantityMultiplier * CommonFunctions.GetTradableLotValue(_netPositionSCWDData.ScripCode)));
                                if (Precision == 4)
                                {
                                    _netPositionSCWDData.BEPString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, (_netPositionSCWDData.BEP / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                                }
                                else
                                {
                                    _netPositionSCWDData.BEPString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, (_netPositionSCWDData.BEP / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                                }
                            }
                            // The match uses the same three fields as the grouping key, so only a
                            // newer group for the same client, client type and scrip replaces a
                            // row.
                            UpsertRow(NetPositionSWCWDataCollection, collectionSWCWLockObject, x => x.ClientID == _netPositionSCWDData.ClientID && x.ClientType == _netPositionSCWDData.ClientType && x.ScripCode == _netPositionSCWDData.ScripCode, _netPositionSCWDData);
                        }
                    }
                    catch (Exception exp)
                    {
                        // A failure in one group ends the loop for the rest of the batch. The
                        // surrounding finally is empty, so this logging is the only handling.
                        ExceptionUtility.LogError(exp, -1, CommonFrontEnd.Global.Constants.NPC);
                    }
                }
                finally
                {

                }
            }
            else if (UTP.Printers.GETInstance.Role.ToLower() == CommonFrontEnd.Global.Constants.CHECKER_ROLE)
            {

                try
                {
                    try
                    {
                        // The checker key is TraderId plus ScripCode, so all clients under one
                        // trader merge into one group per scrip.
                        var posGroups = Obj.AsParallel().GroupBy(pos => ((NetPosition)pos.Value).TraderId + CommonFrontEnd.Global.Constants.DISPLAY_SPLIT_CHARACTER + ((NetPosition)pos.Value).ScripCode.ToString(),
                                                                            pos => pos.Value, (key, cData) => new
                                                                            {
                                                                                scripKey = key,
                                                                                scripData = cData.ToList()
                                                                            });


                        foreach (var item in posGroups)
                        {
                            NetPosition _FirstNetPosition = new NetPosition();
                            _FirstNetPosition = (NetPosition)item.scripData.FirstOrDefault();
                            ScripWiseDetailPositionModel _netPositionSCWDData = new ScripWiseDetailPositionModel();
                            _netPositionSCWDData.TraderId = _FirstNetPosition.TraderId;
                            _netPositionSCWDData.TraderIdString = string.Format(CommonFrontEnd.Global.Constants.STRING_INT, _FirstNetPosition.TraderId);
                            _netPositionSCWDData.ClientID = _FirstNetPosition.ClientId;
                            _netPositionSCWDData.ScripCode = _FirstNetPosition.ScripCode;

                            // This branch reads multiplier and precision from
                            // objScripMasterDictAll, unlike the trader and seller branch above,
                            // which uses the module-scoped helpers.
                            Int64 QuantityMultiplier = MasterSharedMemory.objScripMasterDictAll[_FirstNetPosition.ScripCode].QuantityMultiplier;
                            int Precision = MasterSharedMemory.objScripMasterDictAll[_FirstNetPosition.ScripCode].Precision;


                            _netPositionSCWDData.BuyQty = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.BuyQty);
                            _netPositionSCWDData.SellQty = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.SellQty);
                            // Averages here are weighted by quantity: the sum of rate times
                            // quantity over total quantity, or 0 when nothing was bought. Rates
                            // 100 on 10 units and 120 on 30 units give (1,000 + 3,600) / 40 = 115.
                            _netPositionSCWDData.AvgBuyRate = _netPositionSCWDData.BuyQty != 0 ? item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.AvgBuyRate * _netpos.BuyQty) / _netPositionSCWDData.BuyQty : 0;
                            // The sell average follows the same weighting, and the zero check
                            // stops a division by zero when the group sold nothing.
                            _netPositionSCWDData.AvgSellRate = _netPositionSCWDData.SellQty != 0 ? item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.AvgSellRate * _netpos.SellQty) / _netPositionSCWDData.SellQty : 0;

                            double _NetPosBuyValueTotal = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.BuyValue);
                            double _NetPosSellValueTotal = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.SellValue);


                            if (Precision == 4)
                            {
                                _netPositionSCWDData.AvgBuyRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionSCWDData.AvgBuyRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                                _netPositionSCWDData.AvgSellRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionSCWDData.AvgSellRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                            }
                            else
                            {
                                _netPositionSCWDData.AvgBuyRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, ((_netPositionSCWDData.AvgBuyRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                                _netPositionSCWDData.AvgSellRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, ((_netPositionSCWDData.AvgSellRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                            }
                            _netPositionSCWDData.AvgBuyRateString4DecimalCheck = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionSCWDData.AvgBuyRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                            _netPositionSCWDData.AvgSellRateString4DecimalCheck = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionSCWDData.AvgSellRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));




                            _netPositionSCWDData.NetQty = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.NetQty);
                            double _NetPosNetTotal = _NetPosBuyValueTotal - _NetPosSellValueTotal;
                            _netPositionSCWDData.NetValue = Convert.ToInt64(_NetPosNetTotal / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                            _netPositionSCWDData.NetValueD = _NetPosNetTotal / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint);
                            // The key has no client fields, so other records in the group can
                            // carry other client types; the row shows only the first record's.
                            _netPositionSCWDData.ClientType = _FirstNetPosition.ClientType;
                            // Profit figures are worked out on each record before the sums below
                            // read them.
                            item.scripData.ForEach(_Position => CommonFunctions.GetNetPositionRealandUnrealPL((NetPosition)_Position));
                            Int64 _NetPL = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.NetPL);
                            _netPositionSCWDData.NetPL = Convert.ToInt64(_NetPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                            Int64 _RealPL = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.RealPL);
                            _netPositionSCWDData.RealPL = Convert.ToInt64(_RealPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                            Int64 _UnRealPL = item.scripData.Cast<NetPosition>().Sum(_netpos => _netpos.UnRealPL);
                            _netPositionSCWDData.UnRealPL = Convert.ToInt64(_UnRealPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                            if (_netPositionSCWDData.NetQty != 0)
                            {
                                // This divisor includes the tradable lot value, as the trader
                                // branch does.
                                _netPositionSCWDData.BEP = Convert.ToInt64((_netPositionSCWDData.NetValue * 10000) / (_netPositionSCWDData.NetQty * QuantityMultiplier * CommonFunctions.GetTradableLotValue(_netPositionSCWDData.ScripCode)));
                                if (Precision == 4)
                                {
                                    _netPositionSCWDData.BEPString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, (_netPositionSCWDData.BEP / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                                }
                                else
                                {
                                    _netPositionSCWDData.BEPString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, (_netPositionSCWDData.BEP / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                                }
                            }
                            // The match on TraderId and ScripCode mirrors the grouping key.
                            // ClientID is not part of it, so a checker row shows one client id
                            // even when several clients traded.
                            UpsertRow(NetPositionSWCWDataCollection, collectionSWCWLockObject, x => x.TraderId == _netPositionSCWDData.TraderId && x.ScripCode == _netPositionSCWDData.ScripCode, _netPositionSCWDData);
                        }
                    }
                    catch (Exception exp)
                    {
                        // Logged the same way as the trader branch; groups after the failing one
                        // are not processed.
                        ExceptionUtility.LogError(exp, -1, CommonFrontEnd.Global.Constants.NPC);
                    }
                }
                finally
                {

                }
            }
        }

        /// <summary>
        /// Builds rows for the client-scrip view and, for each group, refreshes running profit
        /// totals in MemoryManager. It then raises OnTradeCWSWReceived so subscribers can react to
        /// the new totals.
        /// </summary>
        public static void UpdateCWSWDNetPosition(string clientId, List<KeyValuePair<string, object>> Obj)
        {
            if (UTP.Printers.GETInstance.Role.ToLower() == CommonFrontEnd.Global.Constants.TRADER_ROLE || UTP.Printers.GETInstance.Role.ToLower() == CommonFrontEnd.Global.Constants.SELLER_ROLE)
            {
                try
                {
                    try
                    {
                        // Trader and seller rows are grouped by ScripName, ClientType and
                        // ClientId. Records with different scrip codes but the same scrip name
                        // therefore share one group and one row.
                        var posGroups = Obj.AsParallel().GroupBy(pos => ((NetPosition)pos.Value).ScripName + CommonFrontEnd.Global.Constants.DISPLAY_SPLIT_CHARACTER + ((NetPosition)pos.Value).ClientType + CommonFrontEnd.Global.Constants.DISPLAY_SPLIT_CHARACTER + ((NetPosition)pos.Value).ClientId,
                                                                      pos => pos.Value, (key, cData) => new
                                                                      {
                                                                          clientKey = key,
                                                                          clientData = cData.ToList()
                                                                      });


                        foreach (var item in posGroups)
                        {
                            NetPosition _FirstNetPosition = new NetPosition();
                            _FirstNetPosition = (NetPosition)item.clientData.FirstOrDefault();

                            CWSWDetailPositionModel _netPositionScript = new CWSWDetailPositionModel();
                            _netPositionScript.TraderId = _FirstNetPosition.TraderId;
                            _netPositionScript.ClientID = _FirstNetPosition.ClientId;
                            _netPositionScript.ScripCode = _FirstNetPosition.ScripCode;
                            _netPositionScript.ClientType = _FirstNetPosition.ClientType;

                            Int64 QuantityMultiplier = MasterSharedMemory.objScripMasterDictAll[_FirstNetPosition.ScripCode].QuantityMultiplier;
                            int Precision = MasterSharedMemory.objScripMasterDictAll[_FirstNetPosition.ScripCode].Precision;
                            _netPositionScript.ScripID = _FirstNetPosition.ScripId;
                            _netPositionScript.ScripName = _FirstNetPosition.ScripName;
                            _netPositionScript.ISINNum = _FirstNetPosition.ISINNum;
                            _netPositionScript.BuyQty = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.BuyQty);
                            _netPositionScript.SellQty = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.SellQty);
                            // Average rates are summed across the group's records without quantity
                            // weighting, as in the trader branch of UpdateScripNetPositionDetail.
                            _netPositionScript.AvgBuyRate = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.AvgBuyRate);
                            _netPositionScript.AvgSellRate = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.AvgSellRate);
                            if (Precision == 4)
                            {
                                _netPositionScript.AvgBuyRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionScript.AvgBuyRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                                _netPositionScript.AvgSellRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionScript.AvgSellRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                            }
                            else
                            {
                                _netPositionScript.AvgBuyRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, ((_netPositionScript.AvgBuyRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                                _netPositionScript.AvgSellRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, ((_netPositionScript.AvgSellRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                            }
                            _netPositionScript.AvgBuyRateString4DecimalCheck = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionScript.AvgBuyRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                            _netPositionScript.AvgSellRateString4DecimalCheck = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionScript.AvgSellRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                            _netPositionScript.NetQty = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.NetQty);


                            // Net value here is the sum of each record's own NetValue field rather
                            // than buy value minus sell value. It is read before
                            // GetNetPositionRealandUnrealPL runs for this group.
                            Int64 _NetPosNetValue = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.NetValue);

                            _netPositionScript.NetValue = Convert.ToInt64(_NetPosNetValue / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                            _netPositionScript.NetValueD = _NetPosNetValue / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint);
                            // The RealPL, UnRealPL and NetPL sums that follow read each record
                            // after this call.
                            item.clientData.ForEach(_Position => CommonFunctions.GetNetPositionRealandUnrealPL((NetPosition)_Position));
                            Int64 _TotalRealPL = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.RealPL);
                            _netPositionScript.RealPL = Convert.ToInt64(_TotalRealPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));

                            Int64 _TotalUnRealPL = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.UnRealPL);
                            _netPositionScript.UnRealPL = Convert.ToInt64(_TotalUnRealPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                            Int64 _TotalPL = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.NetPL);
                            _netPositionScript.NetPL = Convert.ToInt64(_TotalPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                            // The realised total covers every entry in NetPositionCWDemoDict with
                            // the same ClientId and ClientType as this group's first record. It
                            // spans all of that client's scrips, not only this group, and stays in
                            // raw, unscaled units.
                            MemoryManager.TotalNetRealPL = MemoryManager.NetPositionCWDemoDict.Values.Where(_netpos => ((NetPosition)_netpos).ClientId == item.clientData.Cast<NetPosition>().FirstOrDefault().ClientId && ((NetPosition)_netpos).ClientType == item.clientData.Cast<NetPosition>().FirstOrDefault().ClientType).ToList().Sum(_netpos => ((NetPosition)_netpos).RealPL);
                            // The unrealised total uses the same filter over NetPositionCWDemoDict
                            // and is also left unscaled.
                            MemoryManager.TotalNetUnRealPL = MemoryManager.NetPositionCWDemoDict.Values.Where(_netpos => ((NetPosition)_netpos).ClientId == item.clientData.Cast<NetPosition>().FirstOrDefault().ClientId && ((NetPosition)_netpos).ClientType == item.clientData.Cast<NetPosition>().FirstOrDefault().ClientType).ToList().Sum(_netpos => ((NetPosition)_netpos).UnRealPL);
                            // These totals are overwritten for each group, so after the loop they
                            // describe the client of the last group processed. TotalNetPL is the
                            // sum of the realised and unrealised figures.
                            MemoryManager.TotalNetPL = MemoryManager.TotalNetRealPL + MemoryManager.TotalNetUnRealPL;
                            // The null check skips the call when nothing has subscribed, since
                            // invoking a null delegate throws. The event fires once per group,
                            // before this group's row is upserted.
                            if (CommonFrontEnd.Processor.UMSProcessor.OnTradeCWSWReceived != null)
                                CommonFrontEnd.Processor.UMSProcessor.OnTradeCWSWReceived();
                            if (_netPositionScript.NetQty != 0)
                            {
                                // This BEP has no 10^4 factor and divides the already scaled
                                // NetValue. With NetValue 50, NetQty 10, multiplier 1 and lot
                                // value 1, BEP is 5. No BEPString is set anywhere in this method.
                                _netPositionScript.BEP = Convert.ToInt64((_netPositionScript.NetValue) / (_netPositionScript.NetQty * QuantityMultiplier * CommonFunctions.GetTradableLotValue(_netPositionScript.ScripCode)));

                            }
                            // The match uses scrip name, client type and client id, the same
                            // fields as the grouping key.
                            UpsertRow(NetPositionCWSWDataCollection, collectionCWSWLockObject, x => x.ScripName == _netPositionScript.ScripName && x.ClientType == _netPositionScript.ClientType && x.ClientID == _netPositionScript.ClientID, _netPositionScript);
                        }
                    }
                    catch (Exception exp)
                    {
                        ExceptionUtility.LogError(exp, -1, CommonFrontEnd.Global.Constants.NPC);
                    }
                }
                finally
                {

                }
            }
            else if (UTP.Printers.GETInstance.Role.ToLower() == CommonFrontEnd.Global.Constants.CHECKER_ROLE)
            {

                try
                {
                    try
                    {
                        // Checker rows are grouped by TraderId plus ScripCode, so all clients of
                        // one trader merge for each scrip.
                        var posGroups = Obj.AsParallel().GroupBy(pos => ((NetPosition)pos.Value).TraderId + CommonFrontEnd.Global.Constants.DISPLAY_SPLIT_CHARACTER + ((NetPosition)pos.Value).ScripCode.ToString(),
                                                                      pos => pos.Value, (key, cData) => new
                                                                      {
                                                                          clientKey = key,
                                                                          clientData = cData.ToList()
                                                                      });


                        foreach (var item in posGroups)
                        {
                            NetPosition _FirstNetPosition = new NetPosition();
                            _FirstNetPosition = (NetPosition)item.clientData.FirstOrDefault();

                            CWSWDetailPositionModel _netPositionScript = new CWSWDetailPositionModel();
                            _netPositionScript.TraderId = _FirstNetPosition.TraderId;
                            _netPositionScript.ClientID = _FirstNetPosition.ClientId;
                            _netPositionScript.ScripCode = _FirstNetPosition.ScripCode;
                            _netPositionScript.ClientType = _FirstNetPosition.ClientType;

                            Int64 QuantityMultiplier = MasterSharedMemory.objScripMasterDictAll[_FirstNetPosition.ScripCode].QuantityMultiplier;
                            int Precision = MasterSharedMemory.objScripMasterDictAll[_FirstNetPosition.ScripCode].Precision;
                            _netPositionScript.ScripID = _FirstNetPosition.ScripId;
                            _netPositionScript.ScripName = _FirstNetPosition.ScripName;
                            _netPositionScript.ISINNum = _FirstNetPosition.ISINNum;
                            _netPositionScript.BuyQty = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.BuyQty);
                            _netPositionScript.SellQty = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.SellQty);
                            // The checker averages are weighted by quantity, with 0 for an empty
                            // side. Buy rates 200 on 5 units and 300 on 15 units give (1,000 +
                            // 4,500) / 20 = 275.
                            _netPositionScript.AvgBuyRate = _netPositionScript.BuyQty != 0 ? item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.AvgBuyRate * _netpos.BuyQty) / _netPositionScript.BuyQty : 0;
                            _netPositionScript.AvgSellRate = _netPositionScript.SellQty != 0 ? item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.AvgSellRate * _netpos.SellQty) / _netPositionScript.SellQty : 0;
                            if (Precision == 4)
                            {
                                _netPositionScript.AvgBuyRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionScript.AvgBuyRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                                _netPositionScript.AvgSellRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionScript.AvgSellRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                            }
                            else
                            {
                                _netPositionScript.AvgBuyRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, ((_netPositionScript.AvgBuyRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                                _netPositionScript.AvgSellRateString = string.Format(CommonFrontEnd.Global.Constants.PRECISION_2_STRING_FORMAT, ((_netPositionScript.AvgSellRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                            }
                            _netPositionScript.AvgBuyRateString4DecimalCheck = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionScript.AvgBuyRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                            _netPositionScript.AvgSellRateString4DecimalCheck = string.Format(CommonFrontEnd.Global.Constants.PRECISION_4_STRING_FORMAT, ((_netPositionScript.AvgSellRate) / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint)));
                            _netPositionScript.NetQty = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.NetQty);
                            // In this branch the profit calculation runs before the NetValue sum,
                            // the reverse of the trader and seller branch.
                            item.clientData.ForEach(_Position => CommonFunctions.GetNetPositionRealandUnrealPL((NetPosition)_Position));


                            Int64 _NetPosNetValue = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.NetValue);

                            _netPositionScript.NetValue = Convert.ToInt64(_NetPosNetValue / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                            _netPositionScript.NetValueD = _NetPosNetValue / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint);
                            Int64 _TotalRealPL = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.RealPL);
                            _netPositionScript.RealPL = Convert.ToInt64(_TotalRealPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));

                            Int64 _TotalUnRealPL = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.UnRealPL);
                            _netPositionScript.UnRealPL = Convert.ToInt64(_TotalUnRealPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                            Int64 _TotalPL = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.NetPL);
                            _netPositionScript.NetPL = Convert.ToInt64(_TotalPL / Math.Pow(10, CommonFrontEnd.Global.UtilityApplicationDetails.GetInstance.MaxDecimalPoint));
                            // Checker totals come from this group's records alone, in raw units.
                            // Like the trader branch, they are overwritten group by group, so the
                            // last group's figures remain after the loop.
                            MemoryManager.TotalNetRealPL = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.RealPL);
                            MemoryManager.TotalNetUnRealPL = item.clientData.Cast<NetPosition>().Sum(_netpos => _netpos.UnRealPL);
                            MemoryManager.TotalNetPL = MemoryManager.TotalNetRealPL + MemoryManager.TotalNetUnRealPL;
                            // Raised once per group, after the totals above are set and before the
                            // row is upserted.
                            if (CommonFrontEnd.Processor.UMSProcessor.OnTradeCWSWReceived != null)
                                CommonFrontEnd.Processor.UMSProcessor.OnTradeCWSWReceived();
                            if (_netPositionScript.NetQty != 0)
                            {
                                // The divisor includes the tradable lot value, as the trader
                                // branch does, and there is no 10^4 factor.
                                _netPositionScript.BEP = Convert.ToInt64((_netPositionScript.NetValue) / (_netPositionScript.NetQty * QuantityMultiplier * CommonFunctions.GetTradableLotValue(_netPositionScript.ScripCode)));

                            }
                            // The match on TraderId and ScripCode mirrors the checker grouping
                            // key, so client fields do not separate rows.
                            UpsertRow(NetPositionCWSWDataCollection, collectionCWSWLockObject, x => x.TraderId == _netPositionScript.TraderId && x.ScripCode == _netPositionScript.ScripCode, _netPositionScript);
                        }
                    }
                    catch (Exception exp)
                    {
                        // The error is logged and the groups of this batch not yet reached are
                        // skipped.
                        ExceptionUtility.LogError(exp, -1, CommonFrontEnd.Global.Constants.NPC);
                    }
                }
                finally
                {

                }
            }
        }

        /// <summary>
        /// Handles OnTradeReceivedTrader, attached in the static constructor. The as operator gives
        /// null rather than throwing when obj is not a TradeUMS, so a wrong type never reaches the
        /// catch.
        /// </summary>
        public static void UpdateTraderTradeData(string traderId, object obj)
        {
            try
            {
                TradeUMS _tradeData;

                _tradeData = obj as TradeUMS;
            }
            catch (Exception e)
            {
                ExceptionUtility.LogError(e, -1, CommonFrontEnd.Global.Constants.NPC);
            }
        }

        /// <summary>
        /// Replaces the first row that match selects, or appends row when none matches, while
        /// holding the collection's lock object.
        /// </summary>
        private static void UpsertRow<T>(ObservableCollection<T> collection, object lockObject, Func<T, bool> match, T row)
        {
            // Taking the lock that Initialize paired with this collection keeps WPF from reading
            // the collection while a row is replaced or added. Passing a different lock object
            // would remove that protection.
            lock (lockObject)
            {
                // Linear scan in which the first matching row wins, so the cost grows with the row
                // count and any later row that also matches is never reached.
                for (int i = 0; i < collection.Count; i++)
                {
                    if (match(collection[i]))
                    {
                        // Setting through the indexer swaps in the whole new row object, and
                        // ObservableCollection raises a Replace notification so bound views
                        // refresh that row. The old object leaves the collection.
                        collection[i] = row;
                        return;
                    }
                }
                // Reached only when no row matched, so new keys go at the end. As long as match
                // mirrors the caller's grouping key, this method never adds a second row with the
                // same key.
                collection.Add(row);
            }
        }
        #endregion

    }
}
