using System;
using CommonFrontEnd.Global;

namespace CommonFrontEnd.ViewModel.Profiling
{
    /// <summary>
    /// View model of the order profiling page of the settings window, one for the program: what
    /// an order in a blocked scrip meets (a warning, a refusal, or nothing), which groups' scrips
    /// are blocked (F and G, P, T2T), and whether the trade ticker shows scrip codes. The values
    /// are kept in the order settings file; a trader whose entitlement fixes the order rights
    /// sees them and cannot change them.
    /// </summary>
    public class OrderProfilingVM : BaseViewModel
    {
        private const string GroupFandGKey = "GrpFandG";
        private const string GroupPKey = "GrpP";
        private const string GroupT2TKey = "GrpT2T";
        private const string ScripCodeKey = "ScripCode";

        private static OrderProfilingVM instance;

        public static OrderProfilingVM GetInstance => instance ?? (instance = new OrderProfilingVM());

        private OrderProfilingVM()
        {
            OrderProfilingLoaded_Load();
            Visibility();
        }

        private bool warningChecked;
        public bool WarningChecked { get { return warningChecked; } set { warningChecked = value; NotifyPropertyChanged(nameof(WarningChecked)); Save(CharEncryption.쏳쐇(), value); } }

        private bool notAllowedChecked;
        public bool NotAllowedChecked { get { return notAllowedChecked; } set { notAllowedChecked = value; NotifyPropertyChanged(nameof(NotAllowedChecked)); Save(CharEncryption.쏳쏿(), value); } }

        private bool allowedChecked;
        public bool AllowedChecked { get { return allowedChecked; } set { allowedChecked = value; NotifyPropertyChanged(nameof(AllowedChecked)); Save(CharEncryption.쐈(), value); } }

        private bool warningEnabled = true;
        public bool WarningEnabled { get { return warningEnabled; } set { warningEnabled = value; NotifyPropertyChanged(nameof(WarningEnabled)); } }

        private bool notAllowedEnabled = true;
        public bool NotAllowedEnabled { get { return notAllowedEnabled; } set { notAllowedEnabled = value; NotifyPropertyChanged(nameof(NotAllowedEnabled)); } }

        private bool allowedEnabled = true;
        public bool AllowedEnabled { get { return allowedEnabled; } set { allowedEnabled = value; NotifyPropertyChanged(nameof(AllowedEnabled)); } }

        private bool grpFandGChecked;
        public bool GrpFandGChecked { get { return grpFandGChecked; } set { grpFandGChecked = value; NotifyPropertyChanged(nameof(GrpFandGChecked)); Save(GroupFandGKey, value); } }

        private bool grpPChecked;
        public bool GrpPChecked { get { return grpPChecked; } set { grpPChecked = value; NotifyPropertyChanged(nameof(GrpPChecked)); Save(GroupPKey, value); } }

        private bool grpT2TChecked;
        public bool GrpT2TChecked { get { return grpT2TChecked; } set { grpT2TChecked = value; NotifyPropertyChanged(nameof(GrpT2TChecked)); Save(GroupT2TKey, value); } }

        private bool scripCodeChecked;
        public bool ScripCodeChecked { get { return scripCodeChecked; } set { scripCodeChecked = value; NotifyPropertyChanged(nameof(ScripCodeChecked)); Save(ScripCodeKey, value); } }

        private bool loading;

        /// <summary>Reads the page's values from the order settings file (the default: a warning, nothing blocked).</summary>
        public void OrderProfilingLoaded_Load()
        {
            loading = true;
            WarningChecked = Read(CharEncryption.쏳쐇(), true);
            NotAllowedChecked = Read(CharEncryption.쏳쏿(), false);
            AllowedChecked = Read(CharEncryption.쐈(), false);
            GrpFandGChecked = Read(GroupFandGKey, false);
            GrpPChecked = Read(GroupPKey, false);
            GrpT2TChecked = Read(GroupT2TKey, false);
            ScripCodeChecked = Read(ScripCodeKey, false);
            loading = false;
        }

        /// <summary>
        /// The order rights options can be changed only while the trader's entitlement does not
        /// fix them.
        /// </summary>
        public void Visibility()
        {
            bool free = string.IsNullOrEmpty(UtilityTradeEntitlementParameters.OrderRights);
            WarningEnabled = free;
            NotAllowedEnabled = free;
            AllowedEnabled = free;
        }

        private static bool Read(string key, bool defaultValue)
        {
            bool value;
            return bool.TryParse(MainWindowVM.parserOS.GetSetting(CharEncryption.쏳쏻(), key), out value) ? value : defaultValue;
        }

        private void Save(string key, bool value)
        {
            if (loading)
                return;
            MainWindowVM.parserOS.AddSetting(CharEncryption.쏳쏻(), key, value.ToString());
            MainWindowVM.parserOS.SaveSettings(MainWindowVM.OrderSettingsINIPath.ToString());
        }
    }
}
