namespace CommonFrontEnd.ViewModel.Institution
{
    using CommonFrontEnd.Common;

    // The login session (MarketWatch.Shared.SessionData) and the add/update/delete flag of the
    // split instruction being sent (SplitInstrcutionModelDeclaration.SplitAUD), read and written
    // by the institution screens under these names.

    public class EstablishConnection : SharedMemories.SIngletonClass
    {
        public static string SplitAUD { get => SplitInstrcutionModelDeclaration.SplitAUD; set => SplitInstrcutionModelDeclaration.SplitAUD = value; }
    }

    internal static class NeoCache
    {
        public static MarketWatch.Shared.SessionData state => MarketWatch.Shared.SessionData.GETInstance;
    }

    internal static class InstitutionEnumExtensions
    {
        /// <summary>The description of an enumeration value (CommonFunctions.GetEnumDescription).</summary>
        public static string ToDescription(this System.Enum value) => value.GetEnumDescription();
    }

    /// <summary>
    /// The rows of the quick split and bulk price change windows that the split screen answers:
    /// the windows' grids and the rows sent from them, in order.
    /// </summary>
    internal class InstitutionInstructionWindowVM
    {
        public static ParentQuickSplitVM GetInstance => ParentQuickSplitVM.GetInstance;
        public static System.Collections.ObjectModel.ObservableCollection<Model.Institution.ParentQuickSplitModel> ParentQuickSplitCollection => ParentQuickSplitVM.ParentQuickSplitCollection;
        public static System.Collections.Generic.List<Model.Institution.ParentQuickSplitModel> sliceSplitLists => ParentQuickSplitVM.ValidSplits;
        public static System.Collections.ObjectModel.ObservableCollection<Model.Institution.SplitBulkChangeModel> SplitBulkChangeCollection => SplitPriceBulkChangeVM.SplitBulkChangeCollection;
        public static System.Collections.Generic.List<Model.Institution.SplitBulkChangeModel> splitBulkChangeLists => SplitPriceBulkChangeVM.ValidBulkSplits;
    }

    /// <summary>Logs an instruction or id with the reply text to the front end's day log.</summary>
    internal static class LoggerUtility
    {
        private static readonly Newtonsoft.Json.JsonSerializerSettings Settings = new Newtonsoft.Json.JsonSerializerSettings { ReferenceLoopHandling = Newtonsoft.Json.ReferenceLoopHandling.Ignore };

        public static void WriteTraceLog(object data, string text, string logType, string direction)
        {
            CommonFunctions.LogMessage(logType + "|" + direction + "|" + text + "|" + Newtonsoft.Json.JsonConvert.SerializeObject(data, Settings));
        }
    }

    /// <summary>The parent instructions' scheme-wise allocations, by scheme key, that the allocation report lists (the allocation screen's).</summary>
    internal static class ParentInstructionVM
    {
        public static System.Collections.Generic.Dictionary<string, Model.Institution.ParentInstructionModel> SchemeWiseParentMemory
        {
            get => global::슥.AllocationViewModel.MergedInstructions;
            set => global::슥.AllocationViewModel.MergedInstructions = value;
        }
    }

    /// <summary>The split instructions' scheme-wise allocations, by scheme key, that the allocation report lists (the split allocation screen's).</summary>
    internal static class SplitInstructionVM
    {
        public static System.Collections.Generic.Dictionary<string, Model.Institution.MainInstructionModel> SchemeWiseSplitMemory
        {
            get => SplitAllocationVM.SchemeWiseSplitMemory;
            set => SplitAllocationVM.SchemeWiseSplitMemory = value;
        }
    }

    /// <summary>The quick split window's view model, as the split screen and the processor name it.</summary>
    internal class QuickSplitParentInstVM : ParentQuickSplitVM
    {
        public static ParentQuickSplitVM _instance => _GetInstance;
    }

    internal class ParentQuickSplitViewModel : ParentQuickSplitVM
    {
    }

    internal static class MySingleTon
    {
        public static string SplitAUD { get => SplitInstrcutionModelDeclaration.SplitAUD; set => SplitInstrcutionModelDeclaration.SplitAUD = value; }
    }

    internal static class SharedModels
    {
        public static string SplitAUD { get => SplitInstrcutionModelDeclaration.SplitAUD; set => SplitInstrcutionModelDeclaration.SplitAUD = value; }
    }
}

namespace 슥
{
    // The end-of-day flags and skip counters of SplitHelper; the split flag is the one above.
    internal class 슬 : SplitHelper
    {
        public static new string SplitAUD { get => SplitInstrcutionModelDeclaration.SplitAUD; set => SplitInstrcutionModelDeclaration.SplitAUD = value; }
    }
}
