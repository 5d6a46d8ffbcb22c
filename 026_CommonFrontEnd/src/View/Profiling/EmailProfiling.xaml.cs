/*
 * User control that creates a new EmailProfilingVM and passes itself in, so that view model holds
 * a reference to this view.
 */
using System.Windows.Controls;

namespace CommonFrontEnd.View.Profiling
{
    /// <summary>
    /// Interaction logic for EmailProfiling.xaml
    /// </summary>
    public partial class EmailProfiling : UserControl
    {
        public EmailProfiling()
        {
            InitializeComponent();
            DataContext = new ViewModel.Profiling.EmailProfilingVM(this);
        }
    }
}
