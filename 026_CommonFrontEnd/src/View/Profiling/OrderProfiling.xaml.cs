using CommonFrontEnd.ViewModel.Profiling;
using System.Windows.Controls;

namespace CommonFrontEnd.View.Profiling
{
    /// <summary>
    /// OrderProfiling.xaml 에 대한 상호 작용 논리
    /// </summary>
    public partial class OrderProfiling : UserControl
    {
        public OrderProfiling()
        {
            InitializeComponent();

            // Binds to the shared view-model instance, so every OrderProfiling view reads and
            // writes the same order-entry defaults.
            this.DataContext = OrderProfilingVM.GetInstance;
        }
    }
}
