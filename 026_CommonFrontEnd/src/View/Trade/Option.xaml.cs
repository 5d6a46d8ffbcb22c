/*
 * Code-behind for a settings window bound to a new PersonalDownloadSettingVM. The constructor
 * assigns no owner, so the null check in OnClosing guards the owner steps. Closing saves the
 * location and hides the window instead of closing it.
 */
using System.ComponentModel;
using System.Windows;
using CommonFrontEnd.Common;
using System.Windows.Controls;

namespace CommonFrontEnd.View.Trade
{
    public partial class Option : TitleBarHelperClass
    {
        public Option()
        {
            this.InitializeComponent();
            this.DataContext = new CommonFrontEnd.ViewModel.Trade.PersonalDownloadSettingVM();
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            base.OnClosing(e);
            e.Cancel = true;
            CommonFunctions.SetWindowsLocation(this);
            if (this.Owner != null)
            {
                this.Owner.IsEnabled = true;
                this.Owner.Focus();
                this.Owner.Activate();
            }
            this.Hide();
        }
    }
}
