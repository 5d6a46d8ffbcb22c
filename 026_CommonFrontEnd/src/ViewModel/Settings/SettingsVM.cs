using CommonFrontEnd.Common;
using static CommonFrontEnd.Common.Enumerations;

namespace CommonFrontEnd.ViewModel.Settings
{
    /// <summary>
    /// The settings window's view model.
    /// </summary>
    public class SettingsVM : BaseViewModel
    {
        /// <summary>
        /// The terminal's connectivity mode, kept in the settings file where the institution
        /// settings screen saves it; production until one is saved.
        /// </summary>
        public static string ModeSelection
        {
            get
            {
                string mode = MainWindowVM.parser.GetSetting(Constants.ModeSectionName, Constants.ModeName);
                return string.IsNullOrEmpty(mode) ? ConnectivityModeList.Production.ToString() : mode;
            }
        }
    }
}
