using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.ViewModel.Alerts;
using Finisar.SQLite;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using System.Linq;

namespace CommonFrontEnd.ViewModel.Profiling
{
    /// <summary>
    /// The column profiles of the screens' grids, kept in the settings database (table
    /// ColumnProfile: ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width) and
    /// in memory. A screen asks for its default profile, fetches a profile's columns into
    /// FetchedColumnsFromMemory and lays out its grid from them.
    /// </summary>
    public class ColumnProfilingVM : BaseViewModel
    {
        /// <summary>A saved profile's name and screen, for the duplicate name check.</summary>
        public class SavedProfile
        {
            public string FieldName { get; set; }
            public string ScreenName { get; set; }
            // The screens read the name under these names too.
            public string ProfileName => FieldName;
            public string Default_view_Name => FieldName;
        }

        private static ColumnProfilingVM instance;
        private static readonly List<ColumnProfilingModel> profileMemory = new List<ColumnProfilingModel>();
        private const int ProfileDatabase = (int)TransformationMessageType.USER_DB;

        public static ColumnProfilingVM GetInstance => instance ?? (instance = new ColumnProfilingVM());

        /// <summary>The columns of the profile last fetched, in their order.</summary>
        public static ObservableCollection<ColumnProfilingModel> FetchedColumnsFromMemory { get; set; } = new ObservableCollection<ColumnProfilingModel>();

        /// <summary>The profiles of the selected window, the default layout first.</summary>
        public static ObservableCollection<string> cmbCreatedProfileNameCollection { get; set; } = new ObservableCollection<string> { Properties.Resources.DefaultProfileName };

        public static string SelectedColProfile { get; set; }
        public static string SelectedWindow { get; set; }
        public static bool isUpdateChecked { get; set; }
        public static bool isDeleteChecked { get; set; }
        public static bool cmbTouchlineProfileName { get; set; }

        /// <summary>Reloads the profiles after one was saved or deleted.</summary>
        public static Action UpdateColumnProfiles = () => GetInstance.LoadProfiles();

        public List<SavedProfile> DuplicateCheckMemory { get; } = new List<SavedProfile>();

        private ColumnProfilingModel mySelectedItem;
        public ColumnProfilingModel MySelectedItem
        {
            get { return mySelectedItem; }
            set { mySelectedItem = value; NotifyPropertyChanged(nameof(MySelectedItem)); }
        }

        private ColumnProfilingVM()
        {
            LoadProfiles();
        }

        /// <summary>Reads every saved profile into memory and lists those of the selected window.</summary>
        public void LoadProfiles()
        {
            List<ColumnProfilingModel> rows = new List<ColumnProfilingModel>();
            DataAccessLayer database = new DataAccessLayer();
            try
            {
                using (SQLiteDataReader reader = database.ExecuteDataReader(ProfileDatabase, "SELECT ScreenName, ColumnName, ProfileName, ColPriority, DefaultProfile, Width FROM ColumnProfile ORDER BY ColPriority", CommandType.Text))
                    while (reader.Read())
                        rows.Add(new ColumnProfilingModel
                        {
                            ScreenName = Convert.ToString(reader[0]),
                            ColumnName = Convert.ToString(reader[1]),
                            ColProfile = Convert.ToString(reader[2]),
                            ColPriorityValue = Convert.ToInt16(reader[3]),
                            DefaultProfile = Convert.ToInt32(reader[4]) != 0,
                            Width = Convert.ToString(reader[5])
                        });
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                database.CloseConnection(ProfileDatabase);
            }
            lock (profileMemory)
            {
                profileMemory.Clear();
                profileMemory.AddRange(rows);
            }
            cmbCreatedProfileNameCollection.Clear();
            cmbCreatedProfileNameCollection.Add(Properties.Resources.DefaultProfileName);
            foreach (string name in rows.Where(r => r.ScreenName == SelectedWindow).Select(r => r.ColProfile).Distinct())
                cmbCreatedProfileNameCollection.Add(name);
        }

        /// <summary>The name of the screen's default profile; empty when it has none.</summary>
        public static string CheckUserDefaultProfilePresentOrNNot(string screen)
        {
            lock (profileMemory)
                return profileMemory.Where(r => r.ScreenName == screen && r.DefaultProfile).Select(r => r.ColProfile).FirstOrDefault() ?? string.Empty;
        }

        /// <summary>Puts the columns of the screen's profile, in their order, into FetchedColumnsFromMemory.</summary>
        public static void FetchColumnsFromMemory(string profile, string screen)
        {
            List<ColumnProfilingModel> columns;
            lock (profileMemory)
                columns = profileMemory.Where(r => r.ScreenName == screen && r.ColProfile == profile).OrderBy(r => r.ColPriorityValue).ToList();
            FetchedColumnsFromMemory = new ObservableCollection<ColumnProfilingModel>(columns);
        }

        /// <summary>The names of the profiles saved (for the screen, or for all screens), for the duplicate check.</summary>
        public void LoadFileNameForCheckingDuplication(string screen = null)
        {
            LoadProfiles();
            DuplicateCheckMemory.Clear();
            lock (profileMemory)
                DuplicateCheckMemory.AddRange(profileMemory.Where(r => screen == null || r.ScreenName == screen)
                    .Select(r => new { r.ColProfile, r.ScreenName }).Distinct()
                    .Select(r => new SavedProfile { FieldName = r.ColProfile, ScreenName = r.ScreenName }));
        }

        /// <summary>The screen's other profiles stop being its default (the new one, saved next, is).</summary>
        public void UpdateDefaultProfile(string profile, string screen)
        {
            DataAccessLayer database = new DataAccessLayer();
            try
            {
                database.ExecuteNonQuery(ProfileDatabase, "UPDATE ColumnProfile SET DefaultProfile = 0 WHERE ScreenName = @screen AND ProfileName <> @profile", CommandType.Text,
                    new[] { new SQLiteParameter("@screen", screen), new SQLiteParameter("@profile", profile) });
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                database.CloseConnection(ProfileDatabase);
            }
            lock (profileMemory)
                foreach (ColumnProfilingModel row in profileMemory.Where(r => r.ScreenName == screen))
                    row.DefaultProfile = row.ColProfile == profile;
        }
    }
}
