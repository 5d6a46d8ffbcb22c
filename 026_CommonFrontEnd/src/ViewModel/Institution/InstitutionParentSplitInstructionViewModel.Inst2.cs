using System.Linq;
using System.Windows;
using CommonFrontEnd.View.Institution;

namespace CommonFrontEnd.ViewModel.Institution
{
    public partial class InstitutionParentSplitInstructionViewModel
    {
        /// <summary>The quick split window while it is open, else null.</summary>
        public static ParentQuickSplit parentQuickSplitWindow => Application.Current?.Windows.OfType<ParentQuickSplit>().FirstOrDefault();
    }
}
