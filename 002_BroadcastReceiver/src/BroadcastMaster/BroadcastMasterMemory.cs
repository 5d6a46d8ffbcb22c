/*
 * Holds process-wide in-memory tables as static ConcurrentDictionary fields keyed by Int32, Int64
 * or string codes, together with a few static flags and a date. Threads can add, replace and read
 * entries in the dictionaries without locks of their own. The plain bool and DateTime fields have
 * no such protection, so concurrent writers to them need their own coordination.
 */
using System.Collections.Concurrent;
using BroadcastReceiver;
using System;


namespace BroadcastMaster
{
    public static class BroadcastMasterMemory
    {
        /// <summary>
        /// Keyed by Int32, unlike the Int64-keyed tables below, so a wider code must fit in an int
        /// to be looked up here.
        /// </summary>
        public static ConcurrentDictionary<Int32, ScripDetails> objScripDetailsConDict = new ConcurrentDictionary<int, ScripDetails>();
        public static ConcurrentDictionary<Int32, IdicesDetails> objIndicesDetailsConDict = new ConcurrentDictionary<int, IdicesDetails>();
        /// <summary>The last broadcast of each index, by its code.</summary>
        public static ConcurrentDictionary<Int32, IdicesDetailsMain> objIndicesDict = new ConcurrentDictionary<int, IdicesDetailsMain>();

        public static ConcurrentDictionary<Int64, Int32> SpreadMapScrip = new ConcurrentDictionary<long, int>();
        public static ConcurrentDictionary<Int32, AUCTIONMPBDETNFCAST> objScripDetailsConDictAuction = new ConcurrentDictionary<int, AUCTIONMPBDETNFCAST>();

        public static ConcurrentDictionary<Int64, ScripDataInfo> objScripGroupData = new ConcurrentDictionary<long, ScripDataInfo>();
        public static ConcurrentDictionary<Int64, AlertCatcherData> objAlertCatcherData = new ConcurrentDictionary<Int64, AlertCatcherData>();

        public static ConcurrentDictionary<Int64, BOWOrderRequest> DummyBOWOrderDictionary = new ConcurrentDictionary<long, BOWOrderRequest>();
        public static ConcurrentDictionary<Int64, BOWOrderRequest> DummyBOWOrderUMSDictionary = new ConcurrentDictionary<long, BOWOrderRequest>();
        public static ConcurrentDictionary<string, BowOrderDetails> DummyBOWOrderDetailsDictionary = new ConcurrentDictionary<string, BowOrderDetails>();
        public static ConcurrentDictionary<Int64, Int64> DummyBOWInternalTokenScripCodeDictionary = new ConcurrentDictionary<long, long>();

        public static bool AlertCatcherTimerFlag = false;

        /// <summary>
        /// Captured once, when the class is first used, with the time of day removed. It keeps that
        /// day's value until code reassigns it.
        /// </summary>
        public static DateTime BowTodaysDate = DateTime.Now.Date;
        public static bool IsInstBOWOrderConnection = true;
        public static bool IsUserLoggedOffInBOW = false;


    }
}
