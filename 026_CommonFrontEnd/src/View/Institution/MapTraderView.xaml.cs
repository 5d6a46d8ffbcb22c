/*
 * Window for mapping traders, bound to the shared MapTraderViewModel instance and owned by the
 * main window. Closing is cancelled and turned into a hide. Before hiding, it saves the position,
 * re-enables and activates the owner, and removes the window from the windows registry.
 */
using CommonFrontEnd.Controls;
using System;
using System.Windows;
using CommonFrontEnd.Common;
using System.ComponentModel;
using System.Windows.Input;
using CommonFrontEnd.ViewModel;

namespace CommonFrontEnd.View.Institution
{
    
    public partial class MapTraderView: Window
    {
        public MapTraderView()
        {
            InitializeComponent();
            DataContext = ViewModel.Institution.MapTraderViewModel.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += OnWindowSourceInitialized;
        }
        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);

            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(Name);
            Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();
        }
        void OnWindowSourceInitialized(object sender, EventArgs e)
        {
            this.SetOriginalSize();
        }
        private void MapTraderViewClosed(object sender, MouseButtonEventArgs e)
        {
            // The entry under this window's Name is removed before the window is added again. This
            // re-registers it after closing had dropped it.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }
    }
}
