/*
 * User control bound to the shared ClientProfilingVM. It asks that view model to show the total
 * number of clients at construction, and to refresh the grid each time the grid gains focus.
 */
using System.Windows.Controls;
using System.Windows;

namespace CommonFrontEnd.View.Profiling
{
    /// <summary>
    /// Interaction logic for ClientProfiling.xaml
    /// </summary>
    public partial class ClientProfiling : UserControl
    {
        public ClientProfiling()
        {
            InitializeComponent();
            this.DataContext = ViewModel.Profiling.ClientProfilingVM.GetInstance;
            ViewModel.Profiling.ClientProfilingVM.GetInstance.DisplayTotalClients();
            dataGrid.GotFocus += (a , e) => { ((ViewModel.Profiling.ClientProfilingVM)this.DataContext).UpdateDataGrid();};
        }
    }
}
