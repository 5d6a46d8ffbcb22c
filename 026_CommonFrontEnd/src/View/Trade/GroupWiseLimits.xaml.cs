/*
 * Code-behind for the group-wise limits window, bound to the single shared GroupWiseLimitsVM so
 * its data outlives any one window. Closing drops the window's registry entry and refocuses the
 * main window.
 */
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Trade;
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.Common;

namespace CommonFrontEnd.View.Trade
{
    public partial class GroupWiseLimits : Window
    {
        public GroupWiseLimits()
        {
            InitializeComponent();
            this.DataContext = GroupWiseLimitsVM.GetInstance;
            SourceInitialized += (sender, args) => WindowExtensions.FixWindow(this);
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            MainWindowVM.FocusOnMainWindow();
        }

        private void Grid_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            // Releasing the mouse on the grid removes and re-adds the registry entry under this
            // window's Name, refreshing it with this instance.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
