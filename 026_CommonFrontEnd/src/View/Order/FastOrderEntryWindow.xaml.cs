/*
 * Hosts the fast order entry screen, bound to the single shared FastOrderEntryViewModel instance
 * and owned by the main window. Closing is turned into hiding, so the same window and view model
 * can be shown again. A key handler on the combo boxes keeps drop-downs shut while typing and caps
 * the order quantity box.
 */
using System;
using System.Windows;
using System.Windows.Input;
using System.ComponentModel;
using System.Windows.Controls;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using System.Security.Policy;
using FastOrderEntryVM = CommonFrontEnd.ViewModel.FastOrderEntryViewModel;

namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// Interaction logic for FastOrderEntryWindow.xaml
    /// </summary>
    public partial class FastOrderEntryWindow :  TitleBarHelperClass
    {
        public FastOrderEntryWindow()
        {
            InitializeComponent();
            DataContext = FastOrderEntryVM.GetInstance;
            Owner = Application.Current.MainWindow;
            SourceInitialized += new System.EventHandler(this.FastOrderEntryWindow_SourceInitialized);
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            // Cancelling the close keeps this window alive, and the Hide below takes its place.
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (Owner != null)
            {
                Owner.IsEnabled = true;
                Owner.Focus();
                Owner.Activate();
            }
            // The window leaves the shared window dictionary while hidden.
            CommonFunctions.RemoveFromWindowsDict(this.Name);
            Hide();
            MainWindowVM.FocusOnMainWindow();
        }
        private void Self_MouseExecute(object sender, KeyEventArgs e)
        {

            // Return is left alone and any other key closes the drop-down. For cmb_Ord_Qty, once
            // the text already holds more than 8 characters (for example 9 digits), every further
            // key except Back is swallowed, so typing stops at 9 characters.
            if (e.Key != Key.Return)
            {
                ComboBox cmb = sender as ComboBox;
                cmb.IsDropDownOpen = false;
                if (cmb.Name == "cmb_Ord_Qty")
                {
                    if (cmb_Ord_Qty.Text.Length > 8)
                    {
                        if (e.Key != Key.Back)
                        {
                            e.Handled = true;
                        }
                    }
                }
            }
        }

        private void FastOrderEntryWindow_SourceInitialized(object sender, EventArgs e)
        {
            this.HookWindowProcedure();
        }

    }
}
