using System.Windows.Controls;

namespace CommonFrontEnd.Common
{
    public static partial class CommonFunctions
    {
        /// <summary>
        /// Keeps a book's selected row in view: when the selection moves (by the keys, or by a
        /// reply that selects its row), the grid scrolls to it.
        /// </summary>
        public class DataGridScrollClass
        {
            private readonly DataGrid grid;

            public DataGridScrollClass(DataGrid grid)
            {
                this.grid = grid;
                if (grid != null)
                    grid.SelectionChanged += Grid_SelectionChanged;
            }

            private void Grid_SelectionChanged(object sender, SelectionChangedEventArgs e)
            {
                if (grid.SelectedItem != null)
                    grid.ScrollIntoView(grid.SelectedItem);
            }
        }

        /// <summary>
        /// A rate in paise shown in rupees with the given number of decimals (the scrip's, which
        /// the books look up first); empty when there is no rate.
        /// </summary>
        public static string ChangeLimitRate(double rate, int decimals, int scripCode = 0)
        {
            return rate == 0 ? string.Empty : DisplayInDecimalFormat(rate, decimals);
        }
    }
}
