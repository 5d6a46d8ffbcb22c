/*
 * Code-behind for a window with no owner set that gets a new ClientErrorWindowVM when constructed.
 * It hides its minimize and maximize buttons once its handle exists.
 */
using System.Windows;

namespace CommonFrontEnd.View.Profiling
{
    /// <summary>
    /// Interaction logic for ClientErrorWindow.xaml
    /// </summary>
    public partial class ClientErrorWindow : Window
    {
        public ClientErrorWindow()
        {
            InitializeComponent();
            this.DataContext = new ViewModel.Profiling.ClientErrorWindowVM();
            this.SourceInitialized += (a, e) => Common.WindowExtensions.HideMinimizeAndMaximizeButtons(this);
        }

    }
}
