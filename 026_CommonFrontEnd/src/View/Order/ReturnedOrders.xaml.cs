/*
 * Code-behind for two order windows, each given its own new view model. Both call
 * HideMinimizeAndMaximizeButtons once the native window exists, turn a close request into a hide
 * so the same instance can be shown again, and hand focus back to the owner and the main window.
 * Their double-click handlers call the windows-dictionary helpers to remove and then re-add the
 * window. Only ReturnedOrders sets Owner and upper-cases its instrument input.
 */
using System.Windows;
using System.Windows.Input;
using System.Windows.Controls;
using System.ComponentModel;
using CommonFrontEnd.ViewModel.Order;
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.CommonFunctions;

namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// Interaction logic for ReturnedOrders.xaml
    /// </summary>
    public partial class ReturnedOrders : TitleBarHelperClass
    {
        public ReturnedOrders()
        {
            InitializeComponent();
            DataContext = new ReturnedOrderVM();
            Owner = Application.Current.MainWindow;
            // The native window handle exists only from SourceInitialized onward, so the title-bar
            // button change waits for this event rather than running in the constructor.
            SourceInitialized += delegate
            {
                WindowExtensions.HideMinimizeAndMaximizeButtons(this);
            };
        }

        /// <summary>
        /// Template parts of ccbInstrument can be found only after its template is applied, which
        /// is why the editable text box is looked up on Loaded rather than in the constructor.
        /// </summary>
        private void Window_Loaded(object sender, RoutedEventArgs e)
        {
            ((TextBox)ccbInstrument.Template.FindName("PART_EditableTextBox", ccbInstrument)).CharacterCasing = CharacterCasing.Upper;
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // WPF cannot show a window again once it has really closed, so the close is cancelled
            // here and the window is hidden at the end instead.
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
            // The entry under Name is removed before this instance is added again.
            RemoveFromWindowsDict(Name);
            AddInWindowsDict(this);
        }
    }


    /// <summary>
    /// Interaction logic for ReturnedStopLoss.xaml
    /// </summary>
    public partial class ReturnedStopLossOrder : TitleBarHelperClass
    {
        /// <summary>
        /// Unlike ReturnedOrders, this constructor never assigns Owner, so the Owner branch in
        /// OnClosing runs only if Owner was set elsewhere.
        /// </summary>
        public ReturnedStopLossOrder()
        {
            InitializeComponent();
            DataContext = new ReturnedStopLossOrderVM();
            SourceInitialized += delegate
            {
                WindowExtensions.HideMinimizeAndMaximizeButtons(this);
            };
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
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
