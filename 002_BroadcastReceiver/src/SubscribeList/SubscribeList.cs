/*
 * Declares the shared in-memory state for subscriptions and alert settings: small data classes
 * with public fields, plus static classes whose static dictionaries and queues hold those items.
 * ConcurrentDictionary and ConcurrentQueue members can be used from several threads directly.
 * Members declared as plain Queue<T>, and the bool flag, have no internal locking, so threads
 * sharing them must coordinate access themselves.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Net.Sockets;
using BroadcastReceiver;

namespace SubscribeList
{
    /// <summary>
    /// Holds two Int64 amounts and a flag; stored per string key in objValueQtyGroup and per Int64
    /// key in objValueQtyMktWatch.
    /// </summary>
    public class ValueQtyDataClass
    {
        public Int64 Value;
        public Int64 Quantity;
        public bool BothCheck;
    }
    /// <summary>
    /// Holds a set of on/off options plus one decimal percentage; stored per string key in
    /// objHighLowGroup.
    /// </summary>
    public class HighLowDataClass
    {
        public bool HighLow;
        public bool HighLowPerChg;
        public decimal HighLowPerChgValue;
        public bool HighLow52Wk;
        public bool UpperLower;
    }
    /// <summary>
    /// Holds percentage bounds as double and price bounds as Int64, with PriceSelected as a flag
    /// alongside; stored per Int64 key in objCustomScrip.
    /// </summary>
    public class CustomScripDataClass
    {
        public double LowerPercentage;
        public double UpperPercentage;
        public Int64 LowerPrice;
        public Int64 UpperPrice;
        public bool PriceSelected;
    }

    public static class SubscribeAlertMemory
    {
        public static ConcurrentDictionary<string, bool> objAlertCatcherSet = new ConcurrentDictionary<string, bool>();
        public static ConcurrentDictionary<string, ValueQtyDataClass> objValueQtyGroup = new ConcurrentDictionary<string, ValueQtyDataClass>();
        public static ConcurrentDictionary<Int64, ValueQtyDataClass> objValueQtyMktWatch = new ConcurrentDictionary<Int64, ValueQtyDataClass>();
        public static ConcurrentDictionary<string, HighLowDataClass> objHighLowGroup = new ConcurrentDictionary<string, HighLowDataClass>();
        public static ConcurrentDictionary<Int64, CustomScripDataClass> objCustomScrip = new ConcurrentDictionary<Int64, CustomScripDataClass>();
    }

    /// <summary>
    /// Pairs an Int32 code with an Int16 flag; objMasterSubscribeScrip holds one per int key.
    /// </summary>
    public class SubscribeScrip
    {
        public Int32 ScripCode_l;
        public Int16 UpdateFlag_s;
    }

    /// <summary>
    /// Same shape as SubscribeScrip, kept in its own table, objMasterSubscribeScrip_Auction.
    /// </summary>
    public class SubscribeScrip_Auction
    {
        public Int32 ScripCode_l;
        public Int16 UpdateFlag_s;
    }

    public class SubscribeIndex
    {
        public Int16 UpdateFlag_s;
    }


    public static class SubscribeScripMemory
    {
        public static ConcurrentDictionary<int, SubscribeScrip> objMasterSubscribeScrip = new ConcurrentDictionary<int, SubscribeScrip>();
        public static ConcurrentDictionary<Int32, SubscribeScrip_Auction> objMasterSubscribeScrip_Auction = new ConcurrentDictionary<Int32, SubscribeScrip_Auction>();
        /// <summary>
        /// Enqueue and TryDequeue on this ConcurrentQueue can run on several threads without a
        /// lock, unlike the two plain Queue members next to it.
        /// </summary>
        public static ConcurrentQueue<BroadcastReceiver.ScripDetails> SubscribeScripQueue = new ConcurrentQueue<BroadcastReceiver.ScripDetails>();
        public static Queue<BroadcastReceiver.AUCTIONMPBDETNFCAST> SubscribeScripQueue_Auction = new Queue<BroadcastReceiver.AUCTIONMPBDETNFCAST>();
        public static Queue<AlertCatcherData> AlertScripQueue = new Queue<AlertCatcherData>();
        public static bool AlertGenerationFlag = false;
        public static ConcurrentDictionary<Int64, NSEIndices> objNSEIndicesDictionary = new ConcurrentDictionary<long, NSEIndices>();
    }

    public static class SubscribeIndicesMemory
    {
        /// <summary>
        /// A plain Queue, so Enqueue and Dequeue from different threads need a shared lock, and
        /// Dequeue on an empty queue throws InvalidOperationException.
        /// </summary>
        public static Queue<IdicesDetailsMain> SubscribeIndiceQueue = new Queue<IdicesDetailsMain>();
    }
    public static class VarMemory
    {
        public static ConcurrentDictionary<Int32, VarMainDetails> SubscribeVarMemoryDict = new ConcurrentDictionary<Int32, VarMainDetails>();
    }
    public static class RBIMemory
    {
        public static ConcurrentDictionary<Int32, AssetSpotData> SubscribeRBIMemoryDict = new ConcurrentDictionary<Int32, AssetSpotData>();
    }
    public static class OIMemory
    {
        public static ConcurrentDictionary<Int32, OIMainDetails> SubscribeOIMemoryDict = new ConcurrentDictionary<Int32, OIMainDetails>();
    }
    public static class NewsMemory
    {
        public static ConcurrentDictionary<Int32, NewsMain> SubscribeNewsMemoryDict = new ConcurrentDictionary<Int32, NewsMain>();
    }
    public static class SessionMemory
    {
        /// <summary>
        /// Same rules as SubscribeIndiceQueue: external locking is needed across threads, and
        /// Dequeue throws when the queue is empty.
        /// </summary>
        public static Queue<SessionMain> SubscribeSessionMemoryQueue = new Queue<SessionMain>();
    }
}
