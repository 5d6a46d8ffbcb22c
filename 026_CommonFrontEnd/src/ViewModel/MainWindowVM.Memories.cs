/*
 * Holds the main window view model's in-memory stores for dealers, traders, broker empanelment,
 * instructions with their splits and acknowledgements, instruction trades, other-terminal
 * positions and time-based order slicing. Each store is created empty when the view model is
 * constructed. The session values at the end keep no state of their own: every getter and setter
 * passes straight through to the matching member of SIngletonClass.GETInstance.
 */
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.SharedMemories;
using System;
using System.Collections.Generic;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// The institution memories kept by the main window (instructions, dealers and traders, time
    /// based slices) and the session values that the screens read through it.
    /// </summary>
    public sealed partial class MainWindowVM
    {
        /// <summary>
        /// This store and the next two have public setters, so a caller can swap in a whole new
        /// dictionary, and anyone holding the earlier reference keeps reading the old contents.
        /// </summary>
        public Dictionary<int, DealerTraderModel> DealerMemory { get; set; } = new Dictionary<int, DealerTraderModel>();
        public Dictionary<int, DealerTraderModel> TraderMemory { get; set; } = new Dictionary<int, DealerTraderModel>();
        public Dictionary<long, BrokerEmpanelmentModel> BrokerEmpanelmentMemory { get; set; } = new Dictionary<long, BrokerEmpanelmentModel>();
        public List<int> MappedDealersTraders { get; } = new List<int>();
        public Dictionary<int, string> InstMemberDealerInstruction { get; } = new Dictionary<int, string>();

        public Dictionary<int, ParentInstructionModel> ParentInstructionMemory { get; set; } = new Dictionary<int, ParentInstructionModel>();
        /// <summary>
        /// Get-only stores such as this one can only be changed in place, so a reference taken once
        /// stays the live store.
        /// </summary>
        public Dictionary<int, MainInstructionModel> SplitInstructionMemory { get; } = new Dictionary<int, MainInstructionModel>();
        public Dictionary<int, MainInstructionModel> InstructionMemory { get; } = new Dictionary<int, MainInstructionModel>();
        public Dictionary<int, MainInstructionModel> AcknowledgeInstructionMemory { get; } = new Dictionary<int, MainInstructionModel>();
        public Dictionary<int, MainInstructionModel> OtherTerminalInstructionMemory { get; } = new Dictionary<int, MainInstructionModel>();
        /// <summary>
        /// The value lists are not created here, so a parent id needs its own list added before
        /// split ids can be appended to it.
        /// </summary>
        public Dictionary<int, List<int>> ParentIDSplitIDpairMemory { get; } = new Dictionary<int, List<int>>();
        /// <summary>
        /// Both queues return items first in, first out, and Dequeue on an empty queue throws
        /// InvalidOperationException, so Count should be checked first.
        /// </summary>
        public Queue<int> TempSplitInstructionMemory { get; } = new Queue<int>();
        public Queue<MainInstructionModel> RecalledSplitInstructionMemory { get; } = new Queue<MainInstructionModel>();
        /// <summary>
        /// String keys in this store and the next use the default ordinal comparer, so keys that
        /// differ only in case stay separate entries.
        /// </summary>
        public Dictionary<string, InstitutionInstructionTradeModel> InstructionTradeMemory { get; } = new Dictionary<string, InstitutionInstructionTradeModel>();
        public Dictionary<string, OTPositionModel> OtherTerminalPositionDictionary { get; } = new Dictionary<string, OTPositionModel>();

        /// <summary>
        /// Adding or removing identifiers raises CollectionChanged for bound views, but assigning a
        /// new collection through this setter raises no change notification.
        /// </summary>
        public System.Collections.ObjectModel.ObservableCollection<int> OrderSlicingInstructionIdentifiers { get; set; } = new System.Collections.ObjectModel.ObservableCollection<int>();
        public Dictionary<int, string> TimeBasedOrderSlicingIDMemory { get; } = new Dictionary<int, string>();
        public Dictionary<string, OrderModel> TimeBasedOrderSlicingDetailMemory { get; } = new Dictionary<string, OrderModel>();
        /// <summary>
        /// Starts at 0, the int default, when the view model is built.
        /// </summary>
        public int TimeBasedSlicingNormalOrderCounter { get; set; }

        // The session's values, kept in SIngletonClass and read here under the main window.
        public string Role { get => SIngletonClass.GETInstance.Role; set => SIngletonClass.GETInstance.Role = value; }
        public bool IsLoggedIN { get => SIngletonClass.GETInstance.IsLoggedIN; set => SIngletonClass.GETInstance.IsLoggedIN = value; }
        public bool IsInstTerminal { get => SIngletonClass.GETInstance.IsInstTerminal; set => SIngletonClass.GETInstance.IsInstTerminal = value; }
        public uint MemberId { get => SIngletonClass.GETInstance.MemberId; set => SIngletonClass.GETInstance.MemberId = value; }
        public uint TraderId { get => SIngletonClass.GETInstance.TraderId; set => SIngletonClass.GETInstance.TraderId = value; }
        public int DealerId { get => SIngletonClass.GETInstance.DealerId; set => SIngletonClass.GETInstance.DealerId = value; }
        public int InstId { get => SIngletonClass.GETInstance.InstId; set => SIngletonClass.GETInstance.InstId = value; }
        public DateTime TodaysDateTime { get => SIngletonClass.GETInstance.TodaysDateTime; set => SIngletonClass.GETInstance.TodaysDateTime = value; }
        /// <summary>
        /// Version is stored on the singleton under the name VersionNo.
        /// </summary>
        public string Version { get => SIngletonClass.GETInstance.VersionNo; set => SIngletonClass.GETInstance.VersionNo = value; }
    }
}
