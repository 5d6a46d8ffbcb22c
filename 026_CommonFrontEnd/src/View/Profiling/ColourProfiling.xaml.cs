using CommonFrontEnd.ViewModel.Profiling;
using System.Windows.Controls;

namespace CommonFrontEnd.View.Profiling
{
    /// <summary>
    /// ColourProfiling.xaml 에 대한 상호 작용 논리
    /// </summary>
    public partial class ColourProfiling : UserControl
    {
        public ColourProfiling()
        {
            InitializeComponent();

            // Each ColourProfiling view gets its own view-model, so colour settings are not shared
            // between views.
            this.DataContext = new ColourProfilingVM();
        }
    }
}
