using System.Linq;
using System.Windows;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.View.Institution;
using CommonFrontEnd.ViewModel.Institution;

namespace CommonFrontEnd.SharedMemories
{
    public static partial class MemoryManager
    {
        /// <summary>Set once the downloaded trades are re-keyed and their positions worked out.</summary>
        public static bool IsProcessCompleted;

        /// <summary>Set once the positions (and so the profit and loss) of the downloaded trades are available.</summary>
        public static bool IsPLDataAvailable;

        /// <summary>
        /// Shows a split instruction that has just been stored in the open parent/split window when
        /// its parent is one of the parents selected there; a split already listed is not added again.
        /// </summary>
        private static void RefreshSplitInstruction(MainInstructionModel split)
        {
            if (split == null || Application.Current == null)
                return;
            if (Application.Current.Windows.OfType<InstitutionParentSplitInstructionView>().FirstOrDefault() == null)
                return;
            InstitutionParentSplitInstructionViewModel screen = InstitutionParentSplitInstructionViewModel.GetInstance;
            if (screen.SelectedParentInstructionList == null || screen.SplitInstructionList == null)
                return;
            if (screen.SelectedParentInstructionList.Any(parent => parent.ParentInstructionID == split.ParentInstructionID)
                && !screen.SplitInstructionList.Any(listed => listed.SplitInstructionID == split.SplitInstructionID))
            {
                screen.SplitInstructionList.Add(split);
            }
        }
    }
}
