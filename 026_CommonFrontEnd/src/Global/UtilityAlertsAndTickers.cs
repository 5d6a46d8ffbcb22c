using System;
using CommonFrontEnd.Common;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Alerts;

namespace CommonFrontEnd.Global
{
    /// <summary>
    /// What the main window starts once the user is logged in: the indices' current values and the
    /// user's alerts.
    /// </summary>
    public class UtilityAlertsAndTickers
    {
        private static readonly UtilityAlertsAndTickers instance = new UtilityAlertsAndTickers();

        public static UtilityAlertsAndTickers GetInstance => instance;

        /// <summary>
        /// Shows the indices' values received so far, as the index broadcasts show them; later
        /// broadcasts keep them current.
        /// </summary>
        public void GetCurrentIndicesDataAndStart()
        {
            MainWindowVM.ShowCurrentIndices();
        }

        /// <summary>Reads the user's alert settings again and puts them in the alert memory.</summary>
        public void ReloadAlerts()
        {
            try
            {
                new AlertCatcherSettingVM().SetAlertMemory();
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, "UtilityAlertsAndTickers.ReloadAlerts()");
            }
        }
    }
}
