/*
 * Window bound to the view model from SplitInfoDetailsVM.GetInstance and owned by the main window.
 * Its saved state is restored when the native window is created.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Institution;
using System.Windows;

namespace CommonFrontEnd.View.Institution
{
    /// <summary>
    /// Interaction logic for SplitInfoDetails.xaml
    /// </summary>
    public partial class SplitInfoDetails : Window
    {
        public SplitInfoDetails()
        {
            InitializeComponent();
            DataContext = SplitInfoDetailsVM.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += (sender, args) => this.RestoreWindowState();
        }
    }
}
