/*
 * A dialog whose OK handler puts the shared batch order view model back into its idle, editable
 * state and then closes. It clears the hour, minute and second fields and re-enables the time,
 * fast-entry, price and auto-submit controls. It also makes the grid read-only, marks no batch as
 * in process and stops the auto-submit background thread if it is still running.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel.Order;
using System;
using System.Windows;

namespace CommonFrontEnd.View.Order
{
    /// <summary>
    /// Interaction logic for BatchMessageWindow.xaml
    /// </summary>
    public partial class BatchMessageWindow : Window
    {
        public BatchMessageWindow()
        {
            InitializeComponent();
            // Window settings wait for SourceInitialized, the point at which the native window
            // handle exists.
            this.SourceInitialized += _BatchMessageWindow_SourceInitialized;
        }

        private void _BatchMessageWindow_SourceInitialized(object sender, EventArgs e)
        {
            WindowExtensions.ApplyWindowSettings(this);
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
        }

        private void btnOk_Click(object sender, RoutedEventArgs e)
        {
            BatchOrderVM.GetInstance.txtHH = string.Empty;
            BatchOrderVM.GetInstance.txtMM = string.Empty;
            BatchOrderVM.GetInstance.txtSS = string.Empty;
            BatchOrderVM.GetInstance.IsTxtHHEnabled = true;
            BatchOrderVM.GetInstance.IsTxtMMEnabled = true;
            BatchOrderVM.GetInstance.IsTxtSSEnabled = true;
            BatchOrderVM.GetInstance.IsSetTimeEnabled = true;
            BatchOrderVM.GetInstance.isFastEntryEnabled = true;
            // The two flags are passed as the view model's EnableMainStackButtons defines them.
            BatchOrderVM.GetInstance.EnableMainStackButtons(false, true);
            BatchOrderVM.GetInstance.EnableDisableModButtons(true);
            BatchOrderVM.GetInstance.isBulkPriceCheckEnable = true;
            BatchOrderVM.GetInstance.IsBulkPriceChkd = false;
            BatchOrderVM.GetInstance.IsAutoSubmitCheckEnable = true;
            // The set and reset time buttons are shown only when the common time-setting flag is
            // on.
            BatchOrderVM.GetInstance.IsSetTimeVisible = CommonFunctions.IsTimeSettingEnabled;
            BatchOrderVM.GetInstance.IsResetTimeVisible = CommonFunctions.IsTimeSettingEnabled;
            BatchOrderVM.GetInstance.IsDataGridReadOnly = true;
            BatchOrderVM.GetInstance.EnableDisableBatchOrderButtons(true);
            BatchOrderVM.GetInstance.IsAutoSubmitChecked = false;
            BatchOrderVM.GetInstance.IsAutoSubmitCheckEnable = true;
            BatchOrderVM.GetInstance.isbatchInProcess = false;
            // The null and IsAlive checks keep Abort from being called on a thread that was never
            // created or has already ended.
            if (BatchOrderVM.GetInstance.AutoSubmitBatchBackGroundThread != null && BatchOrderVM.GetInstance.AutoSubmitBatchBackGroundThread.IsAlive) BatchOrderVM.GetInstance.AutoSubmitBatchBackGroundThread.Abort();
            Close();
        }
    }
}
