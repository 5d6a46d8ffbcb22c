using System.Collections.ObjectModel;
using System.Linq;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.View.Profiling;
using CommonFrontEnd.ViewModel.Profiling;

namespace CommonFrontEnd.ViewModel
{
    /// <summary>
    /// View model of the scrip profiling page of the settings window. It keeps which column
    /// profile each market watch of the user is shown with (ScripColProfileMapping rows, kept in
    /// the main settings file under the member and trader), and the flags that let the scrip
    /// rows' check boxes be set (ScripProfModel.IsSelected and IsSelected1 take a value only
    /// while their flag is on).
    /// </summary>
    public class ScripProfilingVM : BaseViewModel
    {
        private const string MappingSection = "ScripColProfileMapping";

        public static bool isSelectedTrue = true;
        public static bool isSelectedTrue1 = true;

        /// <summary>The market watches of the user with the column profile each is shown with.</summary>
        public static ObservableCollection<ScripColProfileMapping> ProfileMappings { get; } = new ObservableCollection<ScripColProfileMapping>();

        /// <summary>The column profiles a market watch can be shown with.</summary>
        public static ObservableCollection<string> ProfileNames { get; } = new ObservableCollection<string>();

        private readonly ScripProfiling view;

        public ScripProfilingVM(ScripProfiling view)
        {
            this.view = view;
            OnSaveOfColProfile();
            LoadMapping();
        }

        private static string UserKey
        {
            get
            {
                var session = MarketWatch.Shared.SessionData.GETInstance;
                return session.MemberId + "_" + session.TraderId;
            }
        }

        /// <summary>
        /// Reads the user's mapping from the settings file: one "market watch=profile" pair for
        /// each market watch, separated by semicolons.
        /// </summary>
        public static void LoadMapping()
        {
            var session = MarketWatch.Shared.SessionData.GETInstance;
            ProfileMappings.Clear();
            string stored = MainWindowVM.parser.GetSetting(MappingSection, UserKey);
            if (string.IsNullOrEmpty(stored))
                return;
            foreach (string pair in stored.Split(';'))
            {
                string[] parts = pair.Split('=');
                if (parts.Length != 2 || string.IsNullOrEmpty(parts[0]))
                    continue;
                ProfileMappings.Add(new ScripColProfileMapping
                {
                    MemberID = session.MemberId.ToString(),
                    TraderID = session.TraderId.ToString(),
                    MarketWatch = parts[0],
                    ProfileName = parts[1]
                });
            }
        }

        /// <summary>Writes the user's mapping back to the settings file.</summary>
        public static void SetMapping()
        {
            string stored = string.Join(";", ProfileMappings.Where(m => !string.IsNullOrEmpty(m.MarketWatch)).Select(m => m.MarketWatch + "=" + m.ProfileName));
            MainWindowVM.parser.AddSetting(MappingSection, UserKey, stored);
            MainWindowVM.parser.SaveSettings();
        }

        /// <summary>
        /// A column profile was saved or deleted: the profiles offered are read again, and a
        /// market watch whose profile is gone goes back to the default one.
        /// </summary>
        public static void OnSaveOfColProfile()
        {
            ProfileNames.Clear();
            foreach (string name in ColumnProfilingVM.cmbCreatedProfileNameCollection)
                ProfileNames.Add(name);
            string defaultProfile = ProfileNames.FirstOrDefault();
            foreach (ScripColProfileMapping mapping in ProfileMappings.Where(m => !ProfileNames.Contains(m.ProfileName)))
                mapping.ProfileName = defaultProfile;
        }
    }
}
