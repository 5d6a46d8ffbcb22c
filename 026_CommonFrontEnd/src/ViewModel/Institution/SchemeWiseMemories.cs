using System.Collections.Generic;
using CommonFrontEnd.Model.Institution;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>The parent instructions of the allocation report, by scheme.</summary>
    public static class ParentInstructionVM
    {
        public static Dictionary<string, ParentInstructionModel> SchemeWiseParentMemory;
    }

    /// <summary>The split instructions of the allocation report, by scheme.</summary>
    public static class SplitInstructionVM
    {
        public static Dictionary<string, MainInstructionModel> SchemeWiseSplitMemory;
    }
}
