using System.Windows.Controls;

namespace CommonFrontEnd.Common
{
    public static partial class CommonFunctions
    {
        /// <summary>
        /// Hooks a grid so that its selected row stays in view as the selection moves (by the
        /// keys, or as rows arrive and the screen selects them).
        /// </summary>
        public class DataGridScrollClass
        {
            public DataGridScrollClass(DataGrid grid)
            {
                if (grid == null)
                    return;
                grid.SelectionChanged += (sender, e) =>
                {
                    if (grid.SelectedItem != null)
                        grid.ScrollIntoView(grid.SelectedItem);
                };
            }
        }
    }
}
