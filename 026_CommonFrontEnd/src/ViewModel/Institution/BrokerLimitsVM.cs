/*
 * Builds the rows of the broker limits window from the main view model's broker empanelment memory
 * and handles hiding that window. GetInstance hands out one view model. Its constructor finds the
 * open BrokerLimits window, fills the shared static row collection and registers the window again
 * in the common windows dictionary. Each row turns the raw utilized amount into a two-decimal
 * figure and subtracts it from the value limit scaled by 100.
 */
#region Using Directives

using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Institution;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.Utility;
using CommonFrontEnd.View.Institution;

#endregion

namespace CommonFrontEnd.ViewModel.Institution
{
    public class BrokerLimitsVM : BaseViewModel
    {
        public static BrokerLimits mWindow = null;
        private static BrokerLimitsVM _Instance;
        /// <summary>
        /// GetInstance builds an instance only while counter is still 0, so at most one is ever
        /// created through it.
        /// </summary>
        public static int counter = 0;
        /// <summary>
        /// Static, so every instance and the bound window share one row list, which
        /// BrokerLimitsDataCollection clears and refills in place.
        /// </summary>
        private static ObservableCollection<BrokerEmpanelmentModel> _BrokerLimitsDataCollectionWindow = new ObservableCollection<BrokerEmpanelmentModel>();
        private RelayCommand _ShortCut_Escape;
        public static BrokerLimitsVM GetInstance
        {
            get
            {
                if (_Instance == null && counter == 0)
                {
                    counter++;
                    _Instance = new BrokerLimitsVM();
                }
                return _Instance;
            }
        }


        public static ObservableCollection<BrokerEmpanelmentModel> BrokerLimitsDataCollectionWindow
        {
            get
            {
                return _BrokerLimitsDataCollectionWindow;
            }
            set
            {
                _BrokerLimitsDataCollectionWindow = value;
                NotifyStaticPropertyChanged("BrokerLimitsDataCollectionWindow");
            }
        }
        public RelayCommand ShortCut_Escape
        {
            get
            {
                return _ShortCut_Escape ?? (_ShortCut_Escape = new RelayCommand(x => ClosingWindow(x)));
            }
        }
        public BrokerLimitsVM()
        {
            if (ConfigurationMasterMemory.ConfigurationDict.ContainsKey("ChildWindowsPosition"))
            {
                BoltAppSettingsWindowsPosition tempAppSettings = new BoltAppSettingsWindowsPosition();
                tempAppSettings = (BoltAppSettingsWindowsPosition)ConfigurationMasterMemory.ConfigurationDict["ChildWindowsPosition"];

            }
            mWindow = Application.Current.Windows.OfType<BrokerLimits>().FirstOrDefault();
            BrokerLimitsDataCollection();
            // Any earlier entry under this window's name is removed before the window is added
            // again; with no open window a null name is passed.
            CommonFunctions.RemoveFromWindowsDict(mWindow?.Name);
            CommonFunctions.AddInWindowsDict(mWindow);
        }
        public void BrokerLimitsDataCollection()
        {
            try
            {
                BrokerEmpanelmentModel brokerEmpanelmentModel = new BrokerEmpanelmentModel();
                // Clearing first makes each call a full rebuild. If an entry throws, the rows
                // built before it stay in the list and the error only reaches the console.
                BrokerLimitsDataCollectionWindow.Clear();
                foreach (var currentInst in MainWindowVM.GetInstance.BrokerEmpanelmentMemory)
                {
                    brokerEmpanelmentModel = new BrokerEmpanelmentModel();
                    brokerEmpanelmentModel.BrokerName = currentInst.Value.BrokerName;
                    brokerEmpanelmentModel.ValueLimit = currentInst.Value.ValueLimit;
                    // Division by 10^7 keeps the fraction, e.g. 123456789 gives 12.3456789, which
                    // is then rounded to two decimals.
                    double value = currentInst.Value.UtilizedLimit / Math.Pow(10, 7);
                    // Zero or negative utilized amounts are shown as 0.
                    brokerEmpanelmentModel.UtilizedLimitDetails = value > 0 ? Convert.ToDouble(CommonFunctions.FormatNumericStringInDecimalRetainingSignWithHalfUp((double)value, 2)) : 0;
                    // The unrounded utilized value is subtracted and only the result is rounded.
                    // For example, ValueLimit 5 and UtilizedLimit 123456789 give 500 - 12.3456789
                    // = 487.6543211, shown as 487.65. A negative utilized value raises the balance
                    // even though its column shows 0.
                    long totalBalance = currentInst.Value.ValueLimit * 100;
                    brokerEmpanelmentModel.BalancedLimitDetails = Convert.ToDouble(CommonFunctions.FormatNumericStringInDecimalRetainingSignWithHalfUp((double)(totalBalance - value), 2));
                    BrokerLimitsDataCollectionWindow.Add(brokerEmpanelmentModel);
                }
            }
            catch (Exception ex)
            {
                Console.WriteLine(ex.ToString());
            }
        }
        private void ClosingWindow(object obj)
        {
            mWindow = Application.Current.Windows.OfType<BrokerLimits>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(mWindow);
            if (mWindow.Owner != null)
            {
                mWindow.Owner.IsEnabled = true;
                mWindow.Owner.Focus();
                mWindow.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(mWindow?.Name);
            // Hide keeps the window object for later reuse; it was already taken out of the
            // windows dictionary above.
            mWindow.Hide();
            MainWindowVM.FocusOnMainWindow();
        }
    }
}
