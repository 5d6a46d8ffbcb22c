/*
 * Builds the special holdings window around its own SpecialHoldingsVM and gives that view model
 * the grid and back-office view model it works on. The window hides on close, so it can be shown
 * again. A menu item opens a column profile window, and closing that window runs the view model's
 * HandleScreenFieldsClosing. Callers must call Initialise to have the grid's table created.
 */
namespace CommonFrontEnd.View
{
    using CommonFrontEnd.Common;
    using CommonFrontEnd.ViewModel;
    using SocketConnection;
    using System;
    using System.Windows;
    using System.Windows.Forms.Integration;
    using System.Windows.Interop;

    public partial class SpecialHoldings : Window
    {
        public SpecialHoldingsVM objSpHoldingsVM;

        public int mintScreenId = 22;
        public ColumnProfileNew CFN;


        public SpecialHoldings()
        {
            // Theme colours are read before InitializeComponent, so they are in place when the
            // markup is built.
            LaunchpadThemeSetting.ReadColorSettingsInGlobalVars();
            this.InitializeComponent();
            this.objSpHoldingsVM = new SpecialHoldingsVM();
            this.objSpHoldingsVM.mintScreenId = this.mintScreenId;
            this.DataContext = this.objSpHoldingsVM;
            // Named elements such as SpHoldgrd and BackOffice exist only after
            // InitializeComponent, so these assignments must follow it.
            this.objSpHoldingsVM.SpHoldgrd = this.SpHoldgrd;
            this.objSpHoldingsVM.BkOffVM = this.BackOffice.objBackOfficeIdVM;
        }

        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            base.OnClosing(e);
            e.Cancel = true;
            this.Hide();
        }

        private void MenuItem_Checked(object sender, RoutedEventArgs e)
        {
        }

        private void CloseWindow(object sender, System.Windows.Controls.ContextMenuEventArgs e)
        {
        }

        private void Window_MouseLeftButtonUp(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
        }

        private void MenuItem_Click(object sender, RoutedEventArgs e)
        {
            // Each click creates a new profile window with this window's handle as its native
            // owner. Modeless keyboard interop lets that window receive key input when Windows
            // Forms is also hosting.
            this.CFN = new ColumnProfileNew();
            ElementHost.EnableModelessKeyboardInterop(this.CFN);
            var owner = new System.Windows.Interop.WindowInteropHelper(this).Handle;
            var helper = new WindowInteropHelper(this.CFN);
            helper.Owner = owner;

            this.CFN_Closing();

            if (this.CFN != null)
            {
                this.CFN.ScreenId = this.mintScreenId;
                this.CFN.Show();
            }
        }

        private void CFN_Closing()
        {
            if (this.CFN != null)
            {
                // Removing the handler before adding it keeps exactly one SpecialHolding_Closing
                // subscription, even if this runs more than once for the same window.
                this.CFN.Closing -= new System.ComponentModel.CancelEventHandler(SpecialHolding_Closing);
                this.CFN.Closing += new System.ComponentModel.CancelEventHandler(SpecialHolding_Closing);
            }
        }

        private void SpecialHolding_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            this.objSpHoldingsVM.HandleScreenFieldsClosing();
        }

        public void Initialise()
        {
            this.objSpHoldingsVM.CreateTableForGrid();
        }

        private void Window_Activated(object sender, EventArgs e)
        {
        }
    }
}
