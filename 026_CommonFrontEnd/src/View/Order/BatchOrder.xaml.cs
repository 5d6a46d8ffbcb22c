/*
 * Hosts the batch order window and forwards its events to the single shared BatchOrderVM instance,
 * which is also its data context. Closing never destroys the window: OnClosing cancels the close,
 * resets the order type, saves the location, returns focus to the owner and main window, and hides
 * it, so later shows reuse this instance. Filter inputs re-run the view model's filter, and a
 * double-click records which column value was clicked. The toggle buttons refit the window to its
 * content.
 */
using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Order;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;

namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// Interaction logic for BatchOrder.xaml
    /// </summary>
    public partial class BatchOrder : Window
    {
        public BatchOrder()
        {
            InitializeComponent();
            this.DataContext = BatchOrderVM.GetInstance;
            // Whenever the grid gains focus, the view model is asked to refresh it, with null as
            // the argument.
            dgBOrder.GotFocus += dgBOrder_GotFocus;
            this.SourceInitialized += _BatchOrder_SourceInitialized;

            tgbtnAdd.Click += _ToggleButtonLeftAdd_Click;
            tgbtnOneClick.Click += _ToggleButtonRightOneClick_Click;
            tgbtnEditMod.Click += tgbtnEditMod_Click;
        }
        
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            BatchOrderVM.GetInstance.EscapeUsingUserControl(e);
            // Resets the selected order type to text built from the LIMIT_L enum member by
            // replacing its "_L" suffix.
            BatchOrderVM.GetInstance.FEOrderTypeSelected = CommonFrontEnd.Common.Enumerations.Order.OrderTypesBatch.LIMIT_L.ToString().Replace("_L", " LIMIT");
            BatchOrderVM.GetInstance.EnableDisableModButtons(true);

            // Cancelling keeps the window object and its bindings alive; it is hidden below
            // instead of closed.
            e.Cancel = true; // user can't close 
            CommonFunctions.SetWindowsLocation(this);
            // Input is handed back to the owner by enabling and activating it; windows shown
            // without an owner skip this step.
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }            
            // A hidden window leaves the windows dictionary; a mouse-up on the window registers it
            // again.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            
            this.Hide();
            MainWindowVM.FocusOnMainWindow();
        }
        
        private void dgBOrder_GotFocus(object sender, RoutedEventArgs e)
        {
            ((BatchOrderVM)this.DataContext).UpdateDataGrid(null);
        }

        private void _BatchOrder_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.ApplyWindowSettings(this);
        }

        private void txtBoxDepth_TextChanged(object sender, TextChangedEventArgs e)
        {
            BatchOrderVM.GetInstance.FilterData();
        }

        private void cmbBoxContractType_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            BatchOrderVM.GetInstance.FilterData();
        }

        private void BatchOrderWindow_MouseUp(object sender, MouseButtonEventArgs e)
        {
            // Removing before adding means the add starts with no entry under this window's name.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            CommonFunctions.AddInWindowsDict(this);
        }

        /// <summary>
        /// Sorting by a column header resets the view model's dgIndex to 0.
        /// </summary>
        private void DataGrid_ColumnHeaderClick(object sender, DataGridSortingEventArgs e)
        {
            ((BatchOrderVM)((FrameworkElement)sender).DataContext).dgIndex = 0;
        }

        private void DataGrid_OnMouseDoubleClick(Object sender, MouseButtonEventArgs e)
        {
            // Mouse.DirectlyOver is the element under the pointer, and its DataContext tells what
            // was clicked.
            FrameworkElement originalSourceFrameworkElement = Mouse.DirectlyOver as FrameworkElement;
            // A DataContext whose text is "System.Data.DataRowView" is ignored, so only hits on
            // individual cell values go on to pick a column.
            if (Convert.ToString(originalSourceFrameworkElement.DataContext) != "System.Data.DataRowView")
            {
                txtBoxBuyOrderCalcSLTicks.Text = string.Empty;
                // The clicked value's text is matched against known column names, and anything
                // unmatched falls back to LTPrice: "Volume" stores "Volume", while any other text
                // stores "LTPrice".
                BatchOrderVM.GetInstance.selectedColoumnName = Convert.ToString(originalSourceFrameworkElement.DataContext) == "LTQ" ? "LTQ" :
                                                             Convert.ToString(originalSourceFrameworkElement.DataContext) == "LTPrice" ? "LTPrice" :
                                                             Convert.ToString(originalSourceFrameworkElement.DataContext) == "LTPrice" ? "LTPrice" :
                                                             Convert.ToString(originalSourceFrameworkElement.DataContext) == "BuyQty" ? "BuyQty" :
                                                             Convert.ToString(originalSourceFrameworkElement.DataContext) == "BestBid" ? "BestBid" :
                                                             Convert.ToString(originalSourceFrameworkElement.DataContext) == "BestAsk" ? "BestAsk" :
                                                             Convert.ToString(originalSourceFrameworkElement.DataContext) == "AskQty" ? "AskQty" :
                                                             Convert.ToString(originalSourceFrameworkElement.DataContext) == "LTQ" ? "LTQ" :
                                                             Convert.ToString(originalSourceFrameworkElement.DataContext) == "Change" ? "Change" :
                                                             Convert.ToString(originalSourceFrameworkElement.DataContext) == "Turnover" ? "Turnover" :
                                                             Convert.ToString(originalSourceFrameworkElement.DataContext) == "Volume" ? "Volume" :
                                                             Convert.ToString(originalSourceFrameworkElement.DataContext) == "OpenPrice" ? "OpenPrice" :
                                                             Convert.ToString(originalSourceFrameworkElement.DataContext) == "TurnOver" ? "TurnOver" : "LTPrice";
            }
        }

        private void _ToggleButtonLeftAdd_Click(object sender, RoutedEventArgs e)
        {
            // In WPF a manual resize switches SizeToContent to Manual, so setting WidthAndHeight
            // again makes the window refit its content.
            this.SizeToContent = SizeToContent.WidthAndHeight;
        }

        private void _ToggleButtonRightOneClick_Click(object sender, RoutedEventArgs e)
        {
            this.SizeToContent = SizeToContent.WidthAndHeight;
        }

        private void tgbtnEditMod_Click(object sender, RoutedEventArgs e)
        {
            this.SizeToContent = SizeToContent.WidthAndHeight;
        }
    }
}
