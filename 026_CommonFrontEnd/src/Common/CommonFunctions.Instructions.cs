using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel;
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// The institution instructions' quantities, average prices and status, and the message tags
    /// that tie an order or a trade back to its split instruction or slice. Order tags come in
    /// three ranges: plain tags below SliceTagBase, slice tags up to InstTagBase, and instruction
    /// tags above it, which carry the split id (InstTagBase + split id * 100 + order number).
    /// </summary>
    public static partial class CommonFunctions
    {
        public const int SliceTagBase = 100000000;
        public const int InstTagBase = 1300000000;
        private const int OrdersPerSplitTag = 100;

        private static readonly Dictionary<int, int> otPositionUniqueIDs = new Dictionary<int, int>();
        private static readonly Dictionary<int, int> timeBasedNormalUniqueIDs = new Dictionary<int, int>();
        private static readonly Dictionary<int, int> timeBasedInstituteUniqueIDs = new Dictionary<int, int>();

        private static MainInstructionModel Instruction(int splitId)
        {
            MainInstructionModel instruction;
            return MainWindowVM.GetInstance.InstructionMemory.TryGetValue(splitId, out instruction) ? instruction : null;
        }

        private static IEnumerable<OrderModel> InstructionOrders(int splitId)
        {
            return MemoryManager.OrderDictionary == null ? Enumerable.Empty<OrderModel>()
                : MemoryManager.OrderDictionary.Values.Where(o => o.isInstOrder && o.SplitID == splitId);
        }

        #region Message tags

        public static int CreateSplitOrderMessageTagMemory(int splitId)
        {
            lock (MainWindowVM.SplitOrderMessageTagMemory)
            {
                int tag = InstTagBase + (splitId % 8000000) * OrdersPerSplitTag;
                while (MainWindowVM.SplitOrderMessageTagMemory.ContainsKey(tag) && tag % OrdersPerSplitTag < OrdersPerSplitTag - 1) tag++;
                MainWindowVM.SplitOrderMessageTagMemory[tag] = splitId;
                return tag;
            }
        }

        public static void SyncInstitutionMessageTagMemory(int messageTag)
        {
            if (messageTag <= InstTagBase) return;
            lock (MainWindowVM.SplitOrderMessageTagMemory)
                if (!MainWindowVM.SplitOrderMessageTagMemory.ContainsKey(messageTag))
                    MainWindowVM.SplitOrderMessageTagMemory[messageTag] = (messageTag - InstTagBase) / OrdersPerSplitTag;
        }

        /// <summary>The split instruction an order or trade tag belongs to (0 for another tag).</summary>
        public static int GetSplitID(long messageTag)
        {
            int splitId;
            lock (MainWindowVM.SplitOrderMessageTagMemory)
                if (MainWindowVM.SplitOrderMessageTagMemory.TryGetValue((int)messageTag, out splitId)) return splitId;
            return messageTag > InstTagBase ? (int)((messageTag - InstTagBase) / OrdersPerSplitTag) : 0;
        }

        public static void SyncInstOrderMemory(int messageTag, uint scripCode, string orderId)
        {
            int splitId = GetSplitID(messageTag);
            if (splitId == 0 || string.IsNullOrEmpty(orderId)) return;
            lock (MainWindowVM.SplitOrderDictionary)
                MainWindowVM.SplitOrderDictionary[splitId] = AppendId(MainWindowVM.SplitOrderDictionary, splitId, orderId);
            lock (MainWindowVM.SplitOrderIdMemory)
                MainWindowVM.SplitOrderIdMemory[messageTag] = orderId;
        }

        /// <summary>Links a trade (its index in the trade memory) to the instruction of its tag.</summary>
        public static void SyncInstTradeMemory(int messageTag, int tradeIndex)
        {
            int splitId = GetSplitID(messageTag);
            if (splitId == 0) return;
            lock (MainWindowVM.SplitTradeDictionary)
                MainWindowVM.SplitTradeDictionary[splitId] = AppendId(MainWindowVM.SplitTradeDictionary, splitId, tradeIndex.ToString());
        }

        private static string AppendId(Dictionary<int, string> memory, int key, string id)
        {
            string ids;
            if (!memory.TryGetValue(key, out ids) || string.IsNullOrEmpty(ids)) return id;
            return ids.Split(',').Contains(id) ? ids : ids + "," + id;
        }

        /// <summary>Keeps, per institution dealer, the split instructions it has trades on.</summary>
        public static void addDealerListForTrade(int instMember, int instTrader, int splitId)
        {
            int dealerKey = instMember * 10000 + instTrader;
            Dictionary<int, string> memory = MainWindowVM.GetInstance.InstMemberDealerInstruction;
            lock (memory)
                memory[dealerKey] = AppendId(memory, dealerKey, splitId.ToString());
        }

        #endregion

        #region Slices

        /// <summary>
        /// The next slice number of a slice type: the type's digits followed by a running count, so
        /// that a slice's tag tells its type (the basket screen reads the type back from it).
        /// </summary>
        public static int GetSliceSquence(int sliceType)
        {
            lock (MainWindowVM.SliceSequenceMemory)
            {
                int sequence;
                MainWindowVM.SliceSequenceMemory.TryGetValue(sliceType, out sequence);
                MainWindowVM.SliceSequenceMemory[sliceType] = ++sequence;
                return int.Parse(sliceType.ToString() + sequence.ToString("D4"), CultureInfo.InvariantCulture);
            }
        }

        /// <summary>Gives back the slice number last taken, when its orders were not sent.</summary>
        public static void ResetSliceSquence(int sliceType)
        {
            lock (MainWindowVM.SliceSequenceMemory)
            {
                int sequence;
                if (MainWindowVM.SliceSequenceMemory.TryGetValue(sliceType, out sequence) && sequence > 0)
                    MainWindowVM.SliceSequenceMemory[sliceType] = sequence - 1;
            }
        }

        /// <summary>The order tag of a slice's orders (SliceTagBase + the slice number).</summary>
        public static int CreateOrUpdateSliceOrderMemory(int partialMsgTag)
        {
            lock (MainWindowVM.SliceOrderMemory)
            {
                int tag;
                if (!MainWindowVM.SliceOrderMemory.TryGetValue(partialMsgTag, out tag))
                    MainWindowVM.SliceOrderMemory[partialMsgTag] = tag = SliceTagBase + partialMsgTag;
                return tag;
            }
        }

        public static int GenerateSliceSequence(int messageTag)
        {
            return messageTag > SliceTagBase && messageTag <= InstTagBase ? messageTag - SliceTagBase : 0;
        }

        /// <summary>The slice type of a slice tag (the leading digits of its slice number).</summary>
        public static int GenerateSliceID(int messageTag)
        {
            string sequence = GenerateSliceSequence(messageTag).ToString(CultureInfo.InvariantCulture);
            return sequence.Length > 4 ? int.Parse(sequence.Substring(0, sequence.Length - 4), CultureInfo.InvariantCulture) : 0;
        }

        /// <summary>Records the slice tag of an order (or trade) downloaded from the exchange.</summary>
        public static void UpdateOrderSliceMemories(string orderId, int messageTag, int downloadType, string scripCode)
        {
            int partialMsgTag = GenerateSliceSequence(messageTag);
            if (partialMsgTag == 0) return;
            lock (MainWindowVM.SliceOrderMemory)
                MainWindowVM.SliceOrderMemory[partialMsgTag] = messageTag;
            int sliceType = GenerateSliceID(messageTag), sequence;
            lock (MainWindowVM.SliceSequenceMemory)
                if (!MainWindowVM.SliceSequenceMemory.TryGetValue(sliceType, out sequence) || sequence < partialMsgTag % 10000)
                    MainWindowVM.SliceSequenceMemory[sliceType] = partialMsgTag % 10000;
            if (!string.IsNullOrEmpty(orderId) && orderId != "0")
                UpdateSlicedOrderIDMemory(orderId, partialMsgTag, scripCode);
        }

        public static void UpdateSlicedOrderIDMemory(string orderId, int partialMsgTag, string scripCode)
        {
            if (partialMsgTag == 0 || string.IsNullOrEmpty(orderId)) return;
            ScreenUpdate(() =>
            {
                lock (MainWindowVM.SlicedOrderIDMemory)
                    MainWindowVM.SlicedOrderIDMemory[partialMsgTag] = AppendId(MainWindowVM.SlicedOrderIDMemory, partialMsgTag, orderId);
            });
        }

        /// <summary>The last basket (slice number) of a trader, 0 when it has none.</summary>
        public static int GetSliceID(int traderId, string sliceType)
        {
            int basketType = (int)BasketOEModel.SliceType.BaketSliceType;
            string prefix = basketType.ToString(CultureInfo.InvariantCulture);
            return MasterSharedMemory.objParentSliceDetialsDict.Keys.Where(k => k.ToString(CultureInfo.InvariantCulture).StartsWith(prefix)).DefaultIfEmpty(0).Max();
        }

        /// <summary>
        /// Keeps a basket order's slice (its value, quantity and reference) in the slice memory and
        /// in the day's slice file.
        /// </summary>
        public static void WriteSliceDetailsinFile(OrderModel order, object basketValue, object basketQty)
        {
            if (order == null) return;
            SliceDetials slice = new SliceDetials
            {
                SliceType = order.SliceID.ToString(CultureInfo.InvariantCulture),
                PartialMsgTag = order.PartialMsgTag,
                Value = Convert.ToString(basketValue, CultureInfo.InvariantCulture),
                Qty = Convert.ToString(basketQty, CultureInfo.InvariantCulture),
                BuySell = order.BuySellIndicator,
                SliceRefID = order.SliceRefID,
                Reason = order.ReplyText
            };
            if (!MasterSharedMemory.objParentSliceDetialsDict.TryAdd(slice.PartialMsgTag, slice)) return;
            string fileName = System.IO.Path.Combine(MasterSharedMemory.CsvFilesPath.ToString(), MemoryManager.MemTrdFileName + SIngletonClass.GETInstance.TodaysDateTime.ToString("yyyyMMdd") + ".csv");
            AppendCsvLine(fileName, string.Join(",", slice.SliceType, slice.PartialMsgTag, slice.Value, slice.Qty, slice.BuySell, slice.SliceRefID, (slice.Reason ?? string.Empty).Replace(",", " ")), "SliceType,PartialMsgTag,Value,Qty,BuySell,SliceRefID,Reason");
        }

        /// <summary>Writes the time based slices (submitted, pending or deleted) to the day's file.</summary>
        public static void WriteTimeBasedOrderSliceDetailsIntoFile(IEnumerable<OrderModel> orders)
        {
            if (orders == null) return;
            string fileName = System.IO.Path.Combine(MasterSharedMemory.CsvFilesPath.ToString(), "TimeBasedSlices" + SIngletonClass.GETInstance.TodaysDateTime.ToString("yyyyMMdd") + ".csv");
            foreach (OrderModel order in orders.ToList())
                AppendCsvLine(fileName, string.Join(",", order.TimeBasedIdentifier, order.TimeBasedSliceID, order.TimeBasedSliceUniqueID, order.SplitID, order.ScripCode, order.BuySellIndicator, order.OriginalQty, order.Price, order.SliceTimer.ToString("HH:mm:ss", CultureInfo.InvariantCulture), order.TimeBasedStatus),
                    "Identifier,SliceID,UniqueID,SplitID,ScripCode,BuySell,Qty,Price,Time,Status");
        }

        public static int GetOrderSlicingNormalTimeBasedUniqueID(int sliceId) { lock (timeBasedNormalUniqueIDs) return NextUniqueId(timeBasedNormalUniqueIDs, sliceId); }

        public static void SetOrderSlicingNormalTimeBasedUniqueID(int sliceId, int uniqueId) { lock (timeBasedNormalUniqueIDs) timeBasedNormalUniqueIDs[sliceId] = uniqueId; }

        public static int GetOrderSlicingInstituteTimeBasedUniqueID(int splitId, int step) { lock (timeBasedInstituteUniqueIDs) return NextUniqueId(timeBasedInstituteUniqueIDs, splitId, step); }

        public static void SetOrderSlicingInstituteTimeBasedUniqueID(int splitId, int uniqueId, int step) { lock (timeBasedInstituteUniqueIDs) timeBasedInstituteUniqueIDs[splitId] = uniqueId; }

        private static int NextUniqueId(Dictionary<int, int> memory, int key, int step = 1)
        {
            int last;
            memory.TryGetValue(key, out last);
            return last + step;
        }

        /// <summary>
        /// True (with a message) when the instruction would have more than 9999 slices with the
        /// given ones added.
        /// </summary>
        public static bool CheckMaxSliceORder(int splitId, int newSlices)
        {
            int slices = InstructionOrders(splitId).Count() + PendingTimeBasedSlices(splitId).Count();
            if (slices + newSlices <= 9999) return false;
            System.Windows.MessageBox.Show("An instruction can have at most 9999 orders.", "Order slicing", System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information);
            return true;
        }

        private static IEnumerable<OrderModel> PendingTimeBasedSlices(int splitId)
        {
            return MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Values.Where(o => o.SplitID == splitId && o.TimeBasedStatus == TimeBasedStatus.PS && !o.TimeBasedInstructionDeleted);
        }

        #endregion

        #region Quantities, prices and status

        /// <summary>The quantity still pending at the exchange on the instruction's orders, added to pending.</summary>
        public static int GetTotalPendingQtyOfInstruction(int splitId, int pending)
        {
            return pending + InstructionOrders(splitId).Where(o => o.InternalOrderStatus != Enumerations.OrderExecutionStatus.Return.ToString()).Sum(o => o.PendingQuantity);
        }

        /// <summary>The quantity traded on the instruction's orders, added to traded.</summary>
        public static int GetTotalTradedQtyofInstruction(int splitId, int traded)
        {
            return traded + InstructionOrders(splitId).Sum(o => o.TradedQty);
        }

        /// <summary>The quantity of the instruction's time based slices not yet submitted.</summary>
        public static long GetTimeSlicePendigToSubmit(int splitId)
        {
            MainWindowVM.TimeBasedOrderSlicingPendingToSubmitMutex.WaitOne();
            try { return PendingTimeBasedSlices(splitId).Sum(o => (long)o.OriginalQty); }
            finally { MainWindowVM.TimeBasedOrderSlicingPendingToSubmitMutex.ReleaseMutex(); }
        }

        /// <summary>The average price: the traded value over the traded quantity (0 with none traded).</summary>
        public static long GetTotalAvgPrice(long totalTradedValue, long tradedQuantity)
        {
            return tradedQuantity == 0 ? 0 : totalTradedValue / tradedQuantity;
        }

        /// <summary>The instruction's average price from its traded value; tradedQty is added to what it traded.</summary>
        public static long GetTotalAvgPriceofInstruction(MainInstructionModel instruction, long tradedQty)
        {
            return instruction == null ? 0 : GetTotalAvgPrice(instruction.TotalTradedValue, instruction.TradedQuantity + tradedQty);
        }

        public static short GetFirstOrLastTrade(int splitId, long quantity, int tradeCount)
        {
            MainInstructionModel instruction = Instruction(splitId);
            if (instruction == null) return 0;
            if (instruction.TradedQuantity >= Convert.ToInt64(instruction.Quantity)) return 2;
            return (short)(instruction.TradedQuantity <= quantity ? 1 : 0);
        }

        /// <summary>The share of the market volume traded on the position, in percent.</summary>
        public static string CalculatePercentMktVol(long positionMktVolume, long tradedQuantity, long incrementalMktVolume)
        {
            long volume = incrementalMktVolume != 0 ? incrementalMktVolume : positionMktVolume;
            return volume == 0 ? string.Empty : (tradedQuantity * 100.0 / volume).ToString("F2", CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// The split instruction's status as the lists show it: its execution once it traded,
        /// else its instruction status.
        /// </summary>
        public static string UpdateSplitStatusNew(int splitId)
        {
            MainInstructionModel instruction = Instruction(splitId) ?? (MainWindowVM.GetInstance.SplitInstructionMemory.ContainsKey(splitId) ? MainWindowVM.GetInstance.SplitInstructionMemory[splitId] : null);
            if (instruction == null) return string.Empty;
            long quantity;
            long.TryParse(instruction.Quantity, out quantity);
            if (instruction.TradedQuantity > 0 && instruction.TradedQuantity >= quantity) return InstructionStatus.FE.ToString();
            if (instruction.TradedQuantity > 0 && instruction.InstructionStatus != InstructionStatus.Deleted) return InstructionStatus.P.ToString();
            return instruction.InstructionStatus.ToString();
        }

        /// <summary>
        /// Brings a parent instruction's traded and pending quantity, average price and status up
        /// to date from its split instructions.
        /// </summary>
        public static void UpdateParentStatusNew(int parentInstructionId)
        {
            ParentInstructionModel parent;
            if (!MainWindowVM.GetInstance.ParentInstructionMemory.TryGetValue(parentInstructionId, out parent)) return;
            List<MainInstructionModel> splits = MainWindowVM.GetInstance.SplitInstructionMemory.Values.Where(s => s.ParentInstructionID == parentInstructionId).ToList();
            long traded = splits.Sum(s => s.TradedQuantity), value = splits.Sum(s => s.TotalTradedValue), quantity;
            long.TryParse(parent.Quantity, out quantity);
            parent.TradedQuantity = traded;
            parent.TotalTradedValue = value;
            parent.AvgPrice = GetTotalAvgPrice(value, traded);
            parent.PendingQuantity = Math.Max(quantity - traded - parent.DeletedQuantity, 0).ToString(CultureInfo.InvariantCulture);
            parent.InstructionStatusNew = traded > 0 && traded >= quantity ? InstructionStatus.FE.ToString()
                : traded > 0 ? InstructionStatus.P.ToString()
                : splits.Count > 0 ? InstructionStatus.SA.ToString() : parent.InstructionStatusNew;
        }

        /// <summary>Brings the split instruction's pending quantity, average price and status up to date.</summary>
        public static void UpdateInstructionStatus(int splitId)
        {
            MainInstructionModel instruction = Instruction(splitId);
            if (instruction == null) return;
            long quantity;
            long.TryParse(instruction.Quantity, out quantity);
            instruction.PendingQuantity = Math.Max(quantity - instruction.TradedQuantity - instruction.DeletedQuantity, 0);
            instruction.AvgPrice = GetTotalAvgPriceofInstruction(instruction, 0);
            instruction.AvgPriceInString = ConvertValue(instruction.AvgPrice, 4);
            instruction.NewInstructionStatusDescription = UpdateSplitStatusNew(splitId);
            if (instruction.ParentInstructionID != 0) UpdateParentStatusNew(instruction.ParentInstructionID);
        }

        /// <summary>The time of the instruction's first and last trade, from the trades linked to it.</summary>
        public static void PersonalDownloadFirstTraseLastTrade(int splitId)
        {
            MainInstructionModel instruction = Instruction(splitId);
            string tradeIds;
            if (instruction == null || !MainWindowVM.SplitTradeDictionary.TryGetValue(splitId, out tradeIds) || MemoryManager.TradeMemoryConDict == null) return;
            List<string> times = new List<string>();
            foreach (string id in tradeIds.Split(','))
            {
                long key;
                object trade;
                if (long.TryParse(id, out key) && MemoryManager.TradeMemoryConDict.TryGetValue(key, out trade) && trade is TradeUMS)
                {
                    TradeUMS ums = (TradeUMS)trade;
                    times.Add(string.Format(CultureInfo.InvariantCulture, "{0:D2}:{1:D2}:{2:D2}", ums.Hour, ums.Minute, ums.Second));
                }
            }
            if (times.Count == 0) return;
            times.Sort(StringComparer.Ordinal);
            instruction.FirstTradeTime = times.First();
            instruction.LastTradeTime = times.Last();
        }

        private static void AppendCsvLine(string fileName, string line, string header)
        {
            lock (otPositionUniqueIDs)
            {
                System.IO.Directory.CreateDirectory(System.IO.Path.GetDirectoryName(fileName));
                if (!System.IO.File.Exists(fileName)) System.IO.File.WriteAllText(fileName, header + Environment.NewLine);
                System.IO.File.AppendAllText(fileName, line + Environment.NewLine);
            }
        }

        public static int GetOTPositionUniqueID(int splitId) { int id; lock (otPositionUniqueIDs) otPositionUniqueIDs.TryGetValue(splitId, out id); return id; }

        public static void SetOTPositionUniqueID(int splitId, int uniqueId) { lock (otPositionUniqueIDs) otPositionUniqueIDs[splitId] = uniqueId; }

        #endregion
    }
}
