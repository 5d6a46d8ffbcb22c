/*
 * Builds the rows of the BowClient master grid from the client dictionary in MasterSharedMemory,
 * turning numeric status and type codes into enum names, and sets the window title to that
 * dictionary's count. The constructor finds the open BowClientMaster window and fills the shared
 * collection. It then re-registers that window in the common windows dictionary by removing any
 * entry under its name before adding it again. The Escape command undoes this: it saves the window
 * position, re-enables and focuses the owner, removes the registry entry, hides the window and
 * returns focus to the main window.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Profiling;
using System;
using System.Linq;
using System.Collections.ObjectModel;
using System.Windows;
using Enum = CommonFrontEnd.Common.Enumerations;

namespace CommonFrontEnd.ViewModel.Profiling
{
    public class BowClientMasterVM : BaseViewModel
    {
        public static Action<int> updateTitle;
        public static DataAccessLayer oDataAccessLayer;
        public static DataAccessLayer oDataAccessLayer1;
        public static Finisar.SQLite.SQLiteDataReader oSQLiteDataReader = null;
        public static Finisar.SQLite.SQLiteDataReader obSQLiteDataReader = null;
        public static string SelectedProfilename;
        public static Action LoadColumnProfiling;
        public static string ProfileNm = string.Empty;
        #region Properties and RelayCommand


        /// <summary>
        /// This placeholder shows only until funcBowClientMasterOrderCollection runs, and the
        /// constructor calls it straight away.
        /// </summary>
        string _titleBowClientMaster = "BowClient Master | Count=0";
        public string titleBowClientMaster
        {
            get
            {
                return _titleBowClientMaster;
            }
            set
            {
                _titleBowClientMaster = value;
                NotifyPropertyChanged("titleBowClientMaster");
            }
        }

        private RelayCommand shortCut_Escape;
        public RelayCommand ShortCut_Escape
        {
            get
            {
                // Created on first read and cached, so every binding that reads the property gets
                // the same command instance.
                return shortCut_Escape ?? (shortCut_Escape = new RelayCommand(ShortCutExecute_Escape));
            }
        }

        /// <summary>
        /// Property for the BowClientMaster Observable Collection 
        /// </summary>
        private static ObservableCollection<BowClientProfilingModel> _BowClientMasterOrderCollection = new ObservableCollection<BowClientProfilingModel>();
        /// <summary>
        /// Static, so every instance of this view model shares one list.
        /// funcBowClientMasterOrderCollection clears it before refilling, so a second
        /// construction rebuilds the same rows.
        /// </summary>
        public static ObservableCollection<BowClientProfilingModel> BowClientMasterOrderCollection
        {
            get
            {
                return _BowClientMasterOrderCollection;
            }
            set
            {
                _BowClientMasterOrderCollection = value;
                // Uses the static notification because the property is static; it fires only when
                // the collection instance is replaced, not when rows are added or cleared.
                NotifyStaticPropertyChanged("BowClientMasterOrderCollection");
            }
        }
        /// <summary>
        /// Constructor
        /// </summary>
        private static BowClientMaster bowClientMaster = null;
        public BowClientMasterVM()
        {
            if (ConfigurationMasterMemory.ConfigurationDict.ContainsKey("BowClientMasterWindow"))
            {
                BoltAppSettingsWindowsPosition BoltAppsettingsBowClientMasterWindow = new BoltAppSettingsWindowsPosition();
                BoltAppsettingsBowClientMasterWindow = (BoltAppSettingsWindowsPosition)ConfigurationMasterMemory.ConfigurationDict["BowClientMasterWindow"];
            }
            // FirstOrDefault yields null when no BowClientMaster window is open; the ?. on the
            // registry removal below tolerates that case.
            bowClientMaster = Application.Current.Windows.OfType<BowClientMaster>().FirstOrDefault();
            funcBowClientMasterOrderCollection();
            // Removing by name before adding keeps the windows dictionary from holding two entries
            // for the same window.
            CommonFunctions.RemoveFromWindowsDict(bowClientMaster?.Name);
            CommonFunctions.AddInWindowsDict(bowClientMaster);
        }

        /// <summary>
        /// Method for the Short cut Escape
        /// </summary>
        /// <param name="a"></param>
        private void ShortCutExecute_Escape(object a)
        {
            // Looks the window up again rather than reusing the field set by the constructor, so
            // it acts on whichever BowClientMaster is open now.
            bowClientMaster = Application.Current.Windows.OfType<BowClientMaster>().FirstOrDefault();
            // The position is stored while the window is still visible, before it is hidden below.
            CommonFunctions.SetWindowsLocation(bowClientMaster);
            if (bowClientMaster.Owner != null)
            {
                // The owner is re-enabled before Focus and Activate, because a disabled WPF window
                // cannot take focus.
                bowClientMaster.Owner.IsEnabled = true;
                bowClientMaster.Owner.Focus();
                bowClientMaster.Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(bowClientMaster?.Name);
            // Hide keeps the window instance alive, so it stays in Application.Current.Windows and
            // later lookups by type still find it.
            bowClientMaster.Hide();
            MainWindowVM.FocusOnMainWindow();
        }
        #endregion

        #region Functions
        public void funcBowClientMasterOrderCollection()
        {
            // The count comes from the source dictionary, and each dictionary value adds exactly
            // one row, so the title matches the grid; with 3 entries the title reads "BowClient
            // Master | Count=3".
            titleBowClientMaster = "BowClient Master | Count=" + MasterSharedMemory.objBOWClientMasterDictBase.Count.ToString();
            BowClientMasterOrderCollection.Clear();
            foreach (var item in MasterSharedMemory.objBOWClientMasterDictBase.Values)
            {
                BowClientProfilingModel Obj = new BowClientProfilingModel();

                Obj.USID = item.USID;
                Obj.FirstName = item.FirstName;
                Obj.LastName = item.LastName;
                Obj.LoginId = item.FullLoginId;
                Obj.BackOfficeId = item.BackOfficeId;
                // Status is converted to int and matched against the enum; a code outside Active,
                // InActive and Suspended leaves Obj.Status unset, and the Type switch below does
                // the same for unknown types.
                switch (Convert.ToInt32(item.Status))
                {
                    case (int)Enum.Bow_ClientStatus.Active:
                        Obj.Status = Enum.Bow_ClientStatus.Active.ToString();
                        break;
                    case (int)Enum.Bow_ClientStatus.InActive:
                        Obj.Status = Enum.Bow_ClientStatus.InActive.ToString();
                        break;
                    case (int)Enum.Bow_ClientStatus.Suspended:
                        Obj.Status = Enum.Bow_ClientStatus.Suspended.ToString();
                        break;
                }

                switch (Convert.ToInt32(item.Type))
                {
                    case (int)Enum.Bow_ClientType.Normal:
                        Obj.Type = Enum.Bow_ClientType.Normal.ToString();
                        break;
                    case (int)Enum.Bow_ClientType.Dealer:
                        Obj.Type = Enum.Bow_ClientType.Dealer.ToString();
                        break;
                    case (int)Enum.Bow_ClientType.Administrator:
                        Obj.Type = Enum.Bow_ClientType.Administrator.ToString();
                        break;
                    case (int)Enum.Bow_ClientType.NRI:
                        Obj.Type = Enum.Bow_ClientType.NRI.ToString();
                        break;
                }

                // These fields are copied as they are, without conversion.
                Obj.CreatedAt = item.CreatedAt;
                Obj.Flag = item.Flag;
                Obj.AdminUsId = item.AdminUsId;

                BowClientMasterOrderCollection.Add(Obj);

            }
        }
        #endregion
    }
}
