/*
 * Code-behind for the swift order entry window, with a new OrderEntryVM per instance and the main
 * window as owner. Closing only cancels and hides, leaving out the location, owner and dictionary
 * steps the other order windows take, so the hidden window keeps its view model state.
 */
using System.ComponentModel;
using System.Windows;
using System.Windows.Input;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Order;
using static CommonFrontEnd.Common.CommonFunctions;
using System.Windows.Controls;

namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// Interaction logic for SwiftOrderEntry.xaml
    /// </summary>
    public partial class SwiftOrderEntry : TitleBarHelperClass
    {
        public SwiftOrderEntry()
        {
            InitializeComponent();
            DataContext = new OrderEntryVM();
            Owner = Application.Current.MainWindow;
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            e.Cancel = true;
            Hide();
        }

        private void Window_PreviewMouseDoubleClick(object sender, MouseButtonEventArgs e)
        {
            RemoveFromWindowsDict(Name);
            AddInWindowsDict(this);
        }
    }
}
