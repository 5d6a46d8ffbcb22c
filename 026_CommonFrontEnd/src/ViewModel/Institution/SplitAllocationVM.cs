using System.Windows.Controls;

namespace CommonFrontEnd.ViewModel.Institution
{
    /// <summary>The split allocation window's view model.</summary>
    public class SplitAllocationVM : BaseViewModel
    {
        private static SplitAllocationVM _getInstance;
        public static SplitAllocationVM GetInstance => _getInstance ?? (_getInstance = new SplitAllocationVM());

        /// <summary>Selects the grid's row at the index and brings it into view.</summary>
        public static void SelectRow(DataGrid grid, int index)
        {
            if (grid == null || index < 0 || index >= grid.Items.Count) return;
            grid.SelectedIndex = index;
            grid.ScrollIntoView(grid.Items[index]);
        }
    }
}
