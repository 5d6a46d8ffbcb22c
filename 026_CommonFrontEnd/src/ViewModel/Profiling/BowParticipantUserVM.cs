/*
 * Fills a list of participant-user rows from MasterSharedMemory.objBowParticipantUserMaster,
 * turning exchange and market codes into enum names, and puts the source count in the title.
 * GetInstance creates a shared instance on first use, and the public constructor can also build
 * separate instances. Each instance has its own ParticipantUserOC, which is filled once during
 * construction. Escape saves the window position, restores the owner, drops the window's registry
 * entry, hides the window and focuses the main window. Unlike the client master view model, the
 * constructor does not add the window to the windows dictionary.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Profiling;
using System;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Threading;
using Enum = CommonFrontEnd.Common.Enumerations;

namespace CommonFrontEnd.ViewModel.Profiling
{
    public class BowParticipantUserVM : BaseViewModel
    {
        public static Action<int> updateTitle;
        public static DataAccessLayer oDataAccessLayer;
        public static DataAccessLayer oDataAccessLayer1;
        public static Finisar.SQLite.SQLiteDataReader oSQLiteDataReader = null;
        public static Finisar.SQLite.SQLiteDataReader obSQLiteDataReader = null;
        public static string SelectedProfilename;
        public static Action LoadColumnProfiling;
        public static string ProfileNm = string.Empty;

        #region Properties and Relay Command
        /// <summary>
        /// The inline initializer gives each instance an empty collection;
        /// funcDisplayParticipantUser only appends to it and never clears it.
        /// </summary>
        public ObservableCollection<BowParticipantUserModel> ParticipantUserOC { get; set; } = new ObservableCollection<BowParticipantUserModel>();

        /// <summary>
        /// Backs titleBowParticipantUser; this starting text has no count and is replaced once
        /// funcDisplayParticipantUser runs.
        /// </summary>
        string _titleBowRiskLimitMaster = "BowParticipantUser";
        public string titleBowParticipantUser
        {
            get
            {
                return _titleBowRiskLimitMaster;
            }
            set
            {
                _titleBowRiskLimitMaster = value;
                NotifyPropertyChanged("titleBowParticipantUser");
            }
        }

        private RelayCommand shortCut_Escape;
        public RelayCommand ShortCut_Escape
        {
            get
            {
                return shortCut_Escape ?? (shortCut_Escape = new RelayCommand(ShortCutExecute_Escape));
            }
        }

        public static BowParticipantUserVM _getinstance;
        /// <summary>
        /// The first read runs the constructor, which looks up the window and fills the rows; later
        /// reads return that same instance.
        /// </summary>
        public static BowParticipantUserVM GetInstance
        {
            get
            {
                if (_getinstance == null)
                {
                    _getinstance = new BowParticipantUserVM();
                }
                return _getinstance;
            }
        }
        #endregion

        #region Constructor
        /// <summary>
        /// Constructor
        /// </summary>
        private static BowParticipantUser bowParticipantUser = null;
        public BowParticipantUserVM()
        {
            // This is null when no BowParticipantUser window is open; the value is kept in a
            // static field shared by all instances.
            bowParticipantUser = Application.Current.Windows.OfType<BowParticipantUser>().FirstOrDefault();
            funcDisplayParticipantUser();
        }
        #endregion

        #region Functions

        /// <summary>
        /// Method for the Short cut Escape
        /// </summary>
        /// <param name="a"></param>
        private void ShortCutExecute_Escape(object a)
        {
            // Re-queries the open window so the Escape command acts on the current
            // BowParticipantUser, not on the one found at construction.
            bowParticipantUser = Application.Current.Windows.OfType<BowParticipantUser>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(bowParticipantUser);
            if (bowParticipantUser.Owner != null)
            {
                bowParticipantUser.Owner.IsEnabled = true;
                bowParticipantUser.Owner.Focus();
                bowParticipantUser.Owner.Activate();
            }

            CommonFunctions.RemoveFromWindowsDict(bowParticipantUser?.Name);
            // Hiding instead of closing leaves the window in Application.Current.Windows for later
            // lookups.
            bowParticipantUser.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        public void funcDisplayParticipantUser()
        {
            // The title takes the source count; for 5 source entries it reads "BowParticipantUser
            // | Count=5".
            titleBowParticipantUser = "BowParticipantUser | Count=" + MasterSharedMemory.objBowParticipantUserMaster.Count.ToString();
            // With an empty source the collection is left as it is, and the title still shows
            // Count=0.
            if (MasterSharedMemory.objBowParticipantUserMaster.Count > 0)
            {
                foreach (var item in MasterSharedMemory.objBowParticipantUserMaster)
                {
                    BowParticipantUserModel Obj = new BowParticipantUserModel();
                    Obj.ClientID = item.ClientID;
                    Obj.ParticipantCode = item.ParticipantCode;
                    // Exchange codes other than ZALVITRO and NSE leave ExchangeID_str unset.
                    switch (Convert.ToInt32(item.ExchangeID))
                    {
                        case (int)Enum.Bow_Exchange.ZALVITRO:
                            Obj.ExchangeID_str = Enum.Bow_Exchange.ZALVITRO.ToString();
                            break;
                        case (int)Enum.Bow_Exchange.NSE:
                            Obj.ExchangeID_str = Enum.Bow_Exchange.NSE.ToString();
                            break;
                    }

                    // A market code other than Equity, Derivative, Currency or Commodity leaves
                    // MarketID_str unset.
                    switch (Convert.ToInt32(item.MarketID))
                    {
                        case (int)Enum.Bow_Market.Equity:
                            Obj.MarketID_str = Enum.Bow_Market.Equity.ToString();
                            break;
                        case (int)Enum.Bow_Market.Derivative:
                            Obj.MarketID_str = Enum.Bow_Market.Derivative.ToString();
                            break;
                        case (int)Enum.Bow_Market.Currency:
                            Obj.MarketID_str = Enum.Bow_Market.Currency.ToString();
                            break;
                        case (int)Enum.Bow_Market.Commodity:
                            Obj.MarketID_str = Enum.Bow_Market.Commodity.ToString();
                            break;
                    }
                    // Flag is copied without conversion; each source item adds exactly one row.
                    Obj.Flag = item.Flag;

                    ParticipantUserOC.Add(Obj);
                }

            }

        }

        #endregion
    }
}
