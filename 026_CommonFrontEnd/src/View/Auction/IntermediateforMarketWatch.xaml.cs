/*
 * Hosts the intermediate list that collects auction rows taken from the market watch, bound to the
 * shared IntermediateforMarketWatchVM. Closing clears that list, enables the touch-line view
 * model's add-to-intermediate button again and hides the window instead of ending it. Grid text
 * boxes keep the grid selection on the row being edited. A numeric filter blocks non-digit typing,
 * and client id changes are passed to the view model when retaining is on.
 */
using System;
using System.Windows;
using System.ComponentModel;
using System.Windows.Controls;
using System.Windows.Input;
using System.Text.RegularExpressions;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Auction;

namespace CommonFrontEnd.View.Auction
{
    /// <summary>
    /// Interaction logic for IntermediateforMarketWatch.xaml
    /// </summary>
    public partial class IntermediateforMarketWatch : Window
    {
        public IntermediateforMarketWatch()
        {
            InitializeComponent();
            DataContext = IntermediateforMarketWatchVM.GetInstance;
            this.SourceInitialized += OnSourceInitialized;         
        }

        private void Window_KeyDown(object sender, System.Windows.Input.KeyEventArgs e)
        {
            // On Delete the title shows the row count minus one, read as the collection stands
            // when the key is handled: 5 rows give "AuctionfromMarketWatch - 4".
            if (e.Key == Key.Delete)
            {
                Title = "AuctionfromMarketWatch - " + (IntermediateforMarketWatchVM.GetInstance.AucTouchLineIntermediateData.Count - 1 ).ToString();
            }
        }


        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            // The list is emptied before hiding, so a reopened window starts with no rows.
            if(IntermediateforMarketWatchVM.GetInstance.AucTouchLineIntermediateData != null) IntermediateforMarketWatchVM.GetInstance.AucTouchLineIntermediateData.Clear();
            AuctionTouchLineVM.GetInstance.AddinItermediateButtonEnabled = true;
            base.OnClosing(e);
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            Hide();
        }

        void OnSourceInitialized(object sender, EventArgs e)
        {
            this.SetWindowsLocation();
        }
        private void NumPattern(object sender, TextCompositionEventArgs e)
        {
            // Any run of non-digits matches, and a handled event drops the typed text: "7" gets
            // through, while "a" or "." is blocked.
            Regex regex = new Regex("[^0-9]+"); //regex that matches disallowed text
            e.Handled = regex.IsMatch(e.Text);
        }
        private void ClientTextChanged(object sender, TextChangedEventArgs e)
        {
            // The new client id is passed on through UpdateClientId only when the client id is to
            // be retained.
            if (IntermediateforMarketWatchVM.GetInstance.ClientRetainCheck)
                IntermediateforMarketWatchVM.GetInstance.UpdateClientId();
        }
        private void Window_MouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {
            CommonFunctions.RemoveFromWindowsDict(Name);
            CommonFunctions.AddInWindowsDict(this);
        }
        #region [D] DataGrid Functions
        private void TextBox_GotFocus(object sender, RoutedEventArgs e)
        {
            TextBox txt = sender as TextBox;
            if (txt != null)
            {
                DataGridRow dgr = DataGridRow.GetRowContainingElement(txt);

                if (dgr != null)
                {
                    // A row of, say, index 3 while the grid's selection is 0 moves selection and
                    // focus to row 3; a matching or negative index changes nothing.
                    var rowIndex = dgr.GetIndex();
                    var selectedIndex = AuctionfromMarketWatch.SelectedIndex;
                    if (rowIndex > -1)
                    {
                        if (rowIndex != selectedIndex)
                        {
                            IntermediateforMarketWatchVM.ItemSetFocus(AuctionfromMarketWatch, rowIndex);
                        }
                    }
                }
            }
        }

        private void TextBox_MouseEnter(object sender, RoutedEventArgs e)
        {
            TextBox txt = sender as TextBox;
            // This is the same row sync as on focus, done only when the hovered box already holds
            // keyboard focus.
            if (txt.IsKeyboardFocused)
            {
                if (txt != null)
                {
                    DataGridRow dgr = DataGridRow.GetRowContainingElement(txt);
                    if (dgr != null)
                    {
                        var rowIndex = dgr.GetIndex();
                        var selectedIndex = AuctionfromMarketWatch.SelectedIndex;
                        if (rowIndex > -1)
                        {
                            if (rowIndex != selectedIndex)
                            {
                                IntermediateforMarketWatchVM.ItemSetFocus(AuctionfromMarketWatch, rowIndex);
                            }
                        }
                    }
                }
            }
        }
        #endregion
    }
}
