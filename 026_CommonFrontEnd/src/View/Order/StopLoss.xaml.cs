/*
 * Code-behind for the stop-loss order entry window, whose view model comes from
 * StopLossOrderVM.GetInstance rather than a new object. Closing is cancelled and turned into a
 * hide after the location is saved, the owner is restored and the window is removed from the
 * windows dictionary. The double-click handler calls the remove and then the add helper.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Order;
using System.ComponentModel;
using System.Threading;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
using System.Windows.Threading;
using Utilities;
using static CommonFrontEnd.Common.CommonFunctions;

namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// Interaction logic for StopLoss.xaml
    /// </summary>
    public partial class StopLossOrderEntry : TitleBarHelperClass
    {
        /// <summary>
        /// Captured once, when the type is first initialized, from whatever thread touches it
        /// first; it is null if that thread has no synchronization context.
        /// </summary>
        internal static SynchronizationContext synchronizationContext = SynchronizationContext.Current;

        public StopLossOrderEntry()
        {
            InitializeComponent();
            DataContext = StopLossOrderVM.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += delegate
            {
                WindowExtensions.HideMinimizeAndMaximizeButtons(this);
            };
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling lets the same window be shown again later instead of being closed.
            e.Cancel = true;
            SetWindowsLocation(this);

            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }

            RemoveFromWindowsDict(Name);
            Hide();
            ViewModel.MainWindowVM.FocusOnMainWindow();
        }

        private void Window_PreviewMouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            RemoveFromWindowsDict(Name);
            AddInWindowsDict(this);
        }
    }
}
