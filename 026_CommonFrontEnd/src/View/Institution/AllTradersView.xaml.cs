/*
 * Code-behind for a window bound to the shared AllTradersViewModel instance. The window is owned
 * by the application's main window and gets the common window style once its native handle exists.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Institution;
using System.Windows;

namespace CommonFrontEnd.View.Institution
{
    public partial class AllTradersView
    {
        public AllTradersView()
        {
            InitializeComponent();
            DataContext = AllTradersViewModel.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += (x, y) =>
            {
                this.ApplyWindowStyle();
            };
        }
    }
}
