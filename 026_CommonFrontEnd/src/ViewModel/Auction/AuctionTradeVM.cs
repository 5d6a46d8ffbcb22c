/*
 * Backs the auction trade window. It fills an observable list of trades in two ways: it copies the
 * in-memory trade store when it is built, and it adds each trade message raised by the auction
 * connection processor. It keeps a running count and can write the list to a text file. It also
 * applies and saves column profiles for this screen: it hides every grid column, then shows,
 * orders and sizes the ones listed in the chosen profile's SQLite rows. Closing only hides the
 * window, so the cached view, the event subscription and the collection all stay alive.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using Finisar.SQLite;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows;
using System.Windows.Controls;
using Microsoft.Win32;
using CFE = CommonFrontEnd.Common.CommonFunctions;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Model.Profiling;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Auction;
using CommonFrontEnd.View.Profiling;
using CommonFrontEnd.View.Settings;
using CommonFrontEnd.ViewModel;
using CommonFrontEnd.ViewModel.Profiling;

namespace CommonFrontEnd.ViewModel.Auction
{
    class AuctionTradeVM : BaseViewModel
    {
        /// <summary>
        /// Every row added here is a new Auction_Trade_Model built from a source record. Rate and
        /// quantity are also kept as Int64 values in RateInInteger and ExeQtyInInteger.
        /// </summary>
        private ObservableCollection<Auction_Trade_Model> autionTradeCollection = new ObservableCollection<Auction_Trade_Model>();
        public ObservableCollection<Auction_Trade_Model> AutionTradeCollection
        {
            get { return autionTradeCollection; }
            set
            {
                autionTradeCollection = value;

                NotifyPropertyChanged(b.wn.쌇쌙());
            }
        }

        /// <summary>
        /// Static, so the value is shared by all instances. AuTrWindowClosing writes it back to the
        /// shared settings for the admin role.
        /// </summary>
        private static bool updateAuctionTradeinAd2TRchkbox;
        public static bool UpdateAuctionTradeinAd2TRchkbox
        {
            get { return updateAuctionTradeinAd2TRchkbox; }
            set
            {
                updateAuctionTradeinAd2TRchkbox = value;
                // The setter looks up the open window each time. The message box appears on any
                // assignment made while the window is visible, including the one the constructor
                // makes.
                AuctionTrade objAuctionTrade = Application.Current.Windows.OfType<AuctionTrade>().FirstOrDefault();
                if (objAuctionTrade.IsVisible)
                {
                    System.Windows.MessageBox.Show(b.wn.쌇싚(), b.wn.싕싙(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation);
                }
                NotifyStaticPropertyChanged(b.wn.쌇쌠());
            }
        }

        /// <summary>
        /// Holds the checkbox's visibility text. The constructor sets it once, choosing the value
        /// by the user's role.
        /// </summary>
        private string updateAuctionTradeCheckbocVisiblity;
        public string UpdateAuctionTradeCheckbocVisiblity
        {
            get { return updateAuctionTradeCheckbocVisiblity; }
            set
            {
                updateAuctionTradeCheckbocVisiblity = value;
                NotifyPropertyChanged(b.wn.쌇싖());
            }
        }

        private int tradeCount;
        public int TradeCount
        {
            get { return tradeCount; }
            set
            {
                tradeCount = value;
                NotifyPropertyChanged(b.wn.슳쌗());
            }
        }

        private string traderReply;
        public string TraderReply
        {
            get { return traderReply; }
            set
            {
                traderReply = value;
                NotifyPropertyChanged(b.wn.쌇쌅());
            }
        }

        private static AuctionTradeVM instance;
        /// <summary>
        /// Lazily creates the shared instance on first read. Every later read returns that same
        /// object.
        /// </summary>
        public static AuctionTradeVM getinstance
        {
            get
            {
                if (instance == null)
                    instance = new AuctionTradeVM();
                return instance;
            }
        }

        private RelayCommand myLocationChangedCommand;
        public RelayCommand myLocationChanged
        {
            get
            {
                return myLocationChangedCommand ?? (myLocationChangedCommand = new RelayCommand(x =>
                {
                    CFE.SetWindowsLocation(x);
                }));
            }
        }

        private RelayCommand saveAuctionTradesCommand;

        public RelayCommand SaveAuctionTrades
        {
            get
            {
                return saveAuctionTradesCommand ?? (saveAuctionTradesCommand = new RelayCommand(x => SaveTrades()));
            }
        }

        private RelayCommand auctionTradeWindowClosingCommand;

        public RelayCommand AuctionTradeWindowClosing
        {
            get
            {
                // The closing command and the escape command both run AuTrWindowClosing, so
                // pressing escape does exactly what closing the window does.
                return auctionTradeWindowClosingCommand ?? (auctionTradeWindowClosingCommand = new RelayCommand(AuTrWindowClosing));
            }
        }

        private RelayCommand escapeOnWindowCloseCommand;

        public RelayCommand Escape_OnWindowClose
        {
            get
            {
                return escapeOnWindowCloseCommand ?? (escapeOnWindowCloseCommand = new RelayCommand(AuTrWindowClosing));
            }
        }

        /// <summary>
        /// Set from the grid's SelectedIndex only when a non-null item is selected and the view is
        /// cached. Clearing the selection leaves the last index in place.
        /// </summary>
        public int iSelIndex = 0;
        /// <summary>
        /// GetFileDataFromDb stores each reader it opens here and returns that same object. After a
        /// load, ProfileReader and ColumnReader therefore point to one reader.
        /// </summary>
        public SQLiteDataReader ColumnReader = null;

        private Auction_Trade_Model selectedItem;
        public Auction_Trade_Model SelectedItem
        {
            get { return selectedItem; }
            set
            {
                selectedItem = value;
                if (SelectedItem != null && objAuctionTradeview != null)
                    iSelIndex = objAuctionTradeview.dgAuctionTradeBook.SelectedIndex;
                NotifyPropertyChanged(b.wn.쌜쌓());
            }
        }

        private RelayCommand addMenuColProfileCommand;
        public RelayCommand AddMenuColProfile
        {
            get
            {
                return addMenuColProfileCommand ?? (addMenuColProfileCommand = new RelayCommand(x => PopupClosing()));
            }
        }

        private RelayCommand openColProfileCommand;
        public RelayCommand Open_Col_Profile
        {
            get
            {
                return openColProfileCommand ?? (openColProfileCommand = new RelayCommand(x => openColumnprofiling()));
            }
        }

        private RelayCommand onClickOfSaveColProfileCommand;
        public RelayCommand OnClickOfSaveColProfile
        {
            get
            {
                return onClickOfSaveColProfileCommand ?? (onClickOfSaveColProfileCommand = new RelayCommand(x => SaveClumnProfileInDB()));
            }
        }

        private RelayCommand onClickOfProfileCommand;
        public RelayCommand OnClickOfProfile
        {
            get
            {
                return onClickOfProfileCommand ?? (onClickOfProfileCommand = new RelayCommand(ColumnProfilingMenu));
            }
        }

        public SQLiteDataReader ProfileReader = null;
        /// <summary>
        /// Name of the last profile applied to the grid. SaveClumnProfileInDB uses it to choose
        /// between creating a new profile, updating the user's default profile, and overwriting a
        /// named profile.
        /// </summary>
        public string CurrentProfile = string.Empty;
        private const string WindowTitle = "Auction Trade";
        /// <summary>
        /// The constructor adds SaveColumnProfile to this static delegate, so other code can make
        /// this window re-apply its column profile.
        /// </summary>
        public static Action SaveColumnProfileAction;
        /// <summary>
        /// Accessor for connection slot 1, used for the stored profile rows. It is created lazily
        /// in UpdateDatagridColumns and SaveColumnInfoToDb.
        /// </summary>
        public static DataAccessLayer UserProfileDataAccess;
        /// <summary>
        /// Accessor for connection slot 0, used for the default column set. GetFileDataFromDb
        /// creates it on first use.
        /// </summary>
        public static DataAccessLayer DefaultProfileDataAccess = null;
        public static string SelectedProfileName = null;
        /// <summary>
        /// The view found by the first constructed instance. It is reused afterwards, which works
        /// because closing hides the window instead of closing it.
        /// </summary>
        private static AuctionTrade objAuctionTradeview = null;

        /// <summary>
        /// This text is also used as the header of the grid-lines menu item, and EnableGridline
        /// rewrites it.
        /// </summary>
        private string gridLinesVisibility = b.wn.쌜쌠();
        /// <summary>
        /// The AuctionTrade window must already be open when this runs. The profile step and the
        /// key-event hookup read its grid directly from the window lookup.
        /// </summary>
        public AuctionTradeVM()
        {
            // The role is lowercased before the comparison. For the matching role, the checkbox is
            // shown and starts false. It becomes true only when the shared flag string equals the
            // expected value exactly. Every other role gets the other visibility value.
            if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.Role.ToLower() == b.wn.싧쌆())
            {
                UpdateAuctionTradeCheckbocVisiblity = b.wn.쌢싊();
                string AuctionTradeCheckboxFlag = CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.UpdateAuctionTradeinAd2TRflag;
                UpdateAuctionTradeinAd2TRchkbox = false;
                if (AuctionTradeCheckboxFlag == b.wn.슻싣())
                {
                    UpdateAuctionTradeinAd2TRchkbox = true;
                }
            }
            else
            {
                UpdateAuctionTradeCheckbocVisiblity = b.wn.슳슼();
            }
            // Trades that arrive from now on come through OnAuctionConfirm. The trades already
            // held in AuctionTradeMemory are copied in the loop below.
            Processor.Auction.AuctionConnectionProcessor.AuctionUMSTradeMessage += OnAuctionConfirm;

            if (MainWindowVM.AuctionTradeMemory.Count > 0)
            {
                foreach (Auction_Trade_Model item in MainWindowVM.AuctionTradeMemory.Values)
                {
                    Auction_Trade_Model tr = new Auction_Trade_Model();
                    tr.TId = item.TId;
                    tr.Scode = item.Scode;
                    tr.ExeQty = item.ExeQty;
                    // An empty rate or quantity string becomes 0. Text that is not numeric makes
                    // Convert.ToInt64 throw, and nothing in the constructor catches that.
                    if (string.IsNullOrEmpty(item.Rate))
                    {
                        tr.RateInInteger = 0;
                    }
                    else
                        tr.RateInInteger = Convert.ToInt64(item.Rate);
                    if (string.IsNullOrEmpty(item.ExeQty))
                    {
                        tr.ExeQtyInInteger = 0;
                    }
                    else
                        tr.ExeQtyInInteger = Convert.ToInt64(item.ExeQty);
                    // The displayed Rate is the text PaiseToRuppeConvertor produces from the
                    // integer rate with 2 as its second argument. SaveTrades multiplies this text
                    // by 100 when writing it out.
                    tr.Rate = CommonFunctions.PaiseToRuppeConvertor(Convert.ToInt64(tr.RateInInteger), 2);
                    tr.Client = item.Client;
                    tr.OfferId = item.OfferId;
                    tr.AucNo = item.AuctionNo_s;
                    tr.NoticeNo = item.NoticeNo;
                    tr.ScripId = item.ScripId;
                    // The time text is parsed with Convert.ToDateTime and reformatted. Text that
                    // cannot be parsed throws here.
                    tr.Time = Convert.ToDateTime(item.Time).ToString(b.wn.싁쌑());
                    AutionTradeCollection.Add(tr);
                }
                TradeCount = AutionTradeCollection.Count;
            }

            // Applies the current column profile now. It also registers SaveColumnProfile on the
            // static action so it can be re-applied later.
            SaveColumnProfile();
            SaveColumnProfileAction += SaveColumnProfile;

            // Both branches attach the grid's key handling. The row context menu is passed for
            // both menu arguments.
            if (objAuctionTradeview == null)
            {
                objAuctionTradeview = Application.Current.Windows.OfType<AuctionTrade>().FirstOrDefault();
                CFE.SubscribeDatagridKeyEvents(objAuctionTradeview.dgAuctionTradeBook, objAuctionTradeview.ctxRowMenu, objAuctionTradeview.ctxRowMenu);
            }
            else
            {
                CFE.SubscribeDatagridKeyEvents(objAuctionTradeview.dgAuctionTradeBook, objAuctionTradeview.ctxRowMenu, objAuctionTradeview.ctxRowMenu);
            }

        }
        /// <summary>
        /// Handles trade messages from the connection processor. Only a message whose status string
        /// equals AuctionTrade adds a row, built the same way as in the constructor. TradeCount is
        /// refreshed on every message, whatever its status.
        /// </summary>
        private void OnAuctionConfirm(object a, string e)
        {
            if (e == Enumerations.OrderExecutionStatus.AuctionTrade.ToString())
            {
                Auction_Trade_Model o_res_dtl = a as Auction_Trade_Model;
                Auction_Trade_Model tr = new Auction_Trade_Model();
                tr.TId = o_res_dtl.TId;
                tr.Scode = o_res_dtl.Scode;
                tr.ExeQty = o_res_dtl.ExeQty;
                if (string.IsNullOrEmpty(o_res_dtl.Rate))
                {
                    tr.RateInInteger = 0;
                }
                else
                    tr.RateInInteger = Convert.ToInt64(o_res_dtl.Rate);
                if (string.IsNullOrEmpty(o_res_dtl.ExeQty))
                {
                    tr.ExeQtyInInteger = 0;
                }
                else
                    tr.ExeQtyInInteger = Convert.ToInt64(o_res_dtl.ExeQty);
                tr.Rate = CommonFunctions.PaiseToRuppeConvertor(Convert.ToInt64(tr.RateInInteger), 2);
                tr.Client = o_res_dtl.Client;
                tr.OfferId = o_res_dtl.OfferId;
                tr.NoticeNo = o_res_dtl.NoticeNo;
                tr.AucNo = o_res_dtl.AuctionNo_s;
                tr.ScripId = o_res_dtl.ScripId;
                tr.Time = Convert.ToDateTime(o_res_dtl.Time).ToString(b.wn.싁쌑());
                AutionTradeCollection.Add(tr);
            }
            TradeCount = AutionTradeCollection.Count;
        }

        /// <summary>
        /// Writes the trade list to a text file without showing a dialog. The path is a fixed
        /// folder under the working directory plus a name built from the member id, the trader id
        /// padded to three digits, and the date; trader 7 gives "007". Any existing file at that
        /// path is deleted first. The file has a header line, then one line per trade with the
        /// fields in this order: TId, Scode, OfferId, rate, ExeQty, Time, Client, NoticeNo, AucNo,
        /// ScripId.
        /// </summary>
        private void SaveTrades()
        {
            DirectoryInfo dsave = null;
            SaveFileDialog file = new SaveFileDialog();
            StreamWriter sw = null;
            try
            {
                // An empty list shows a warning and writes nothing.
                if (AutionTradeCollection.Count == 0)
                {
                    System.Windows.MessageBox.Show(b.wn.쌇싀(), b.wn.싕싙(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation);
                    return;
                }
                dsave = new DirectoryInfo(Path.GetFullPath(Path.Combine(System.Environment.CurrentDirectory, b.wn.쌇싛()) + b.wn.쌢십()));
                file.FileName = dsave.ToString();

                // Creates the directory part of the composed path if it is missing, so
                // File.CreateText does not fail on an absent folder.
                string strNewPath = Path.GetDirectoryName(dsave.ToString());
                if (!Directory.Exists(strNewPath))
                {
                    Directory.CreateDirectory(strNewPath);
                }

                string strFileName = String.Format(b.wn.쌇쌀(), CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.MemberId.ToString() + CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.TraderId.ToString().PadLeft(3, '0') + CommonFunctions.GetDate().ToString(b.wn.슻싩()));

                file.FileName = file.FileName + strFileName + b.wn.쌒신();
                if (sw == null)
                    if (File.Exists(file.FileName)) File.Delete(file.FileName);
                bool? dialogResult = true;
                if (dialogResult == true)
                {
                    sw = File.CreateText(file.FileName);
                    sw.WriteLine(b.wn.쌇슽());

                    foreach (Auction_Trade_Model item in AutionTradeCollection)
                    {
                        string Time = Convert.ToDateTime(item.Time).ToString(b.wn.싁쌑());

                        // The rate text is multiplied by 100 before it is written. For example, a
                        // Rate of "12.50" is written as 1250.
                        sw.WriteLine(item.TId + b.wn.신쌍() + item.Scode + b.wn.신쌍() + item.OfferId + b.wn.신쌍() + Convert.ToDouble(item.Rate) * 100 + b.wn.신쌍() + item.ExeQty + b.wn.신쌍()
                           + Time + b.wn.신쌍() + item.Client + b.wn.신쌍() + item.NoticeNo + b.wn.쌇쌘() + item.AucNo + b.wn.신쌍() + item.ScripId);
                    }

                    System.Windows.MessageBox.Show(b.wn.쌇슩() + file.FileName.ToString(), b.wn.싰슲(), MessageBoxButton.OK);
                }
            }
            catch (IOException ioEx)
            {
                ExceptionUtility.LogError(ioEx, (int)LogLevel.Critical, b.wn.슱());
                System.Windows.MessageBox.Show(b.wn.싳슮(), b.wn.슻쌢(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, (int)LogLevel.Critical, b.wn.슱());
                System.Windows.MessageBox.Show(b.wn.슶싛(), b.wn.싧싘(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Error);
            }
            finally
            {
                // Runs after an exception in the middle of the loop too, so any lines already
                // written are flushed and the file handle is released.
                if (sw != null)
                {
                    sw.Flush();
                    sw.Close();
                }
            }
        }

        /// <summary>
        /// Saves the window's position, re-enables and activates its owner, removes the window from
        /// the window dictionary, and hides it. The instance survives for the next open. For the
        /// admin role, it then copies the checkbox state into the shared settings.
        /// </summary>
        private void AuTrWindowClosing(object obj)
        {
            AuctionTrade a = Application.Current.Windows.OfType<AuctionTrade>().FirstOrDefault();
            CFE.SetWindowsLocation(a);

            if (a.Owner != null)
            {
                a.Owner.IsEnabled = true;
                a.Owner.Focus();
                a.Owner.Activate();
            }
            CFE.RemoveFromWindowsDict(a?.Name);
            a.Hide();
            MainWindowVM.FocusOnMainWindow.Invoke();

            // Both sides are uppercased, so the role match ignores case. The flag is stored as
            // bool.ToString(), which gives "True" or "False".
            if (CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.Role.ToUpper() == Enumerations.Role.Admin.ToString().ToUpper())
            {
                CommonFrontEnd.SharedMemories.SIngletonClass.GETInstance.UpdateAuctionTradeinAd2TRflag = UpdateAuctionTradeinAd2TRchkbox.ToString();
            }
        }

        private RelayCommand gridLinesVisibleCommand;

        public RelayCommand GridLines_visible
        {
            get
            {
                return gridLinesVisibleCommand ?? (gridLinesVisibleCommand = new RelayCommand(x => EnableGridline()));
            }
        }
        /// <summary>
        /// Does nothing if the window is not open. A property cannot be passed by ref, so the text
        /// is copied into a local. EnableDisableGridLine changes the grid lines and updates that
        /// text, and the result goes back into the property and into the header of the menu item
        /// found by name.
        /// </summary>
        private void EnableGridline()
        {
            AuctionTrade auctionTradeView = Application.Current.Windows.OfType<AuctionTrade>().FirstOrDefault();
            if (auctionTradeView != null)
            {
                string houds = GridLinesVisibility;
                CFE.EnableDisableGridLine(auctionTradeView.dgAuctionTradeBook, ref houds);
                GridLinesVisibility = houds;
                object receiptMenuItem = auctionTradeView.FindName(b.wn.쌜슲());
                ((MenuItem)receiptMenuItem).Header = GridLinesVisibility;
            }

        }

        public string GridLinesVisibility
        {
            get { return gridLinesVisibility; }
            set
            {
                gridLinesVisibility = value;
                NotifyPropertyChanged(b.wn.쌜싾());
            }
        }

        private ObservableCollection<string> addSubMenuProfile;
        /// <summary>
        /// Created on first use in PopupClosing, then refilled in place.
        /// </summary>
        public ObservableCollection<string> AddSubMenuProfile
        {
            get { return addSubMenuProfile; }
            set
            {
                addSubMenuProfile = value;
                NotifyPropertyChanged(b.wn.쌜습());
            }
        }

        /// <summary>
        /// Despite its name, this only applies a profile. It asks for the user's default profile
        /// for this screen; if none is found (empty text), the reserved default name is applied
        /// instead of a user profile.
        /// </summary>
        private void SaveColumnProfile()
        {
            string PRBProfilePresentorNot = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(b.wn.싮싪());
            if (PRBProfilePresentorNot.Equals(string.Empty) || string.IsNullOrEmpty(PRBProfilePresentorNot))
                UpdateDatagridColumns(b.wn.쌜쌅());
            else
                UpdateDatagridColumns(PRBProfilePresentorNot);
        }

        /// <summary>
        /// Clearing and refilling keeps the same collection instance, so a menu bound to it shows
        /// the new names with no property change. A new collection is created only the first time.
        /// </summary>
        private void PopupClosing()
        {
            if (AddSubMenuProfile == null)
                AddSubMenuProfile = new ObservableCollection<string>();
            AddSubMenuProfile.Clear();

            ObservableCollection<string> menuItemsList = (ObservableCollection<string>)(CFE.LoadColumnProfileForWindows(b.wn.싮싪()));
            foreach (string item in menuItemsList)
            {
                AddSubMenuProfile.Add(item);
            }
        }

        /// <summary>
        /// Expects the RoutedEventArgs from a menu item click. The clicked item's header text
        /// becomes the profile name, is stored statically, and is applied to the grid through
        /// UpdateDatagridColumns.
        /// </summary>
        public void ColumnProfilingMenu(object profileSelected)
        {
            RoutedEventArgs selectedMenuItemName = profileSelected as RoutedEventArgs;

            SelectedProfileName = ((HeaderedItemsControl)selectedMenuItemName.OriginalSource).Header.ToString();
            ColumnProfilingVM.FetchColumnsFromMemory(SelectedProfileName, b.wn.싮싪());
            ObservableCollection<ColumnProfilingModel> colProfilesObservableCollectn = new ObservableCollection<ColumnProfilingModel>();
            colProfilesObservableCollectn = ColumnProfilingVM.FetchedColumnsFromMemory;

            List<string> itemsList = new List<string>();

            for (int i = 0; i < colProfilesObservableCollectn.Count; i++)
            {
                string itemss = colProfilesObservableCollectn.Select(x => x.ColProfile).FirstOrDefault();
                if (SelectedProfileName == itemss)
                {
                    itemsList.Add(colProfilesObservableCollectn[i].ColumnName);
                }
            }

            UpdateDatagridColumns(SelectedProfileName);
        }


        /// <summary>
        /// Chooses which profile to apply. A non-empty name other than the reserved default name is
        /// used as given. Otherwise the fallback depends on CheckForDefaultProfile: true selects
        /// the user-default rows through the second reserved name, false selects the default column
        /// set. Every column is then hidden, and each column listed in the reader's rows is shown
        /// in row order with its stored width.
        /// </summary>
        private void UpdateDatagridColumns(string selectedProfile)
        {
            try
            {
                // Opens both shared connections before any profile is read. The finally block
                // closes them only when both profile accessors exist.
                MasterSharedMemory.oDataAccessLayer.Connect(0);
                MasterSharedMemory.oDataAccessLayer.OpenConnection(0);

                MasterSharedMemory.oDataAccessLayer1.Connect(1);
                MasterSharedMemory.oDataAccessLayer1.OpenConnection(1);
                DataGrid objGrid = null;

                objGrid = Application.Current.Windows.OfType<AuctionTrade>().FirstOrDefault().dgAuctionTradeBook;
                bool chkForDefaultProfile = CommonFunctions.CheckForDefaultProfile(b.wn.싮싪());

                if (UserProfileDataAccess == null)
                    UserProfileDataAccess = new DataAccessLayer();
                if (chkForDefaultProfile)
                {
                    if (!selectedProfile.Equals(b.wn.쌜쌅()) && !string.IsNullOrEmpty(selectedProfile))
                    {
                        CurrentProfile = selectedProfile;
                        ProfileReader = GetFileDataFromDb(CurrentProfile);
                    }
                    else
                    {
                        CurrentProfile = b.wn.쌜싀();
                        ProfileReader = GetFileDataFromDb(CurrentProfile);
                    }
                }
                else
                {
                    if (selectedProfile != b.wn.쌜쌅() && !string.IsNullOrEmpty(selectedProfile))
                    {
                        CurrentProfile = selectedProfile;
                        ProfileReader = GetFileDataFromDb(CurrentProfile);
                    }
                    else
                    {
                        CurrentProfile = b.wn.쌜쌅();
                        ProfileReader = GetFileDataFromDb(CurrentProfile);
                    }
                }

                // Hiding every column first means a column missing from the profile stays hidden.
                ObservableCollection<DataGridColumn> dcList = objGrid.Columns;
                foreach (DataGridColumn item in dcList)
                {
                    item.Visibility = Visibility.Hidden;
                }

                // val counts every row that gets past the header lookup, matched or not. A matched
                // column's DisplayIndex is therefore its row position in the profile.
                int val = 0;

                while (ProfileReader.Read())
                {
                    string NA = string.Empty;
                    // Used when a row's width field is empty.
                    int columnWidth = 30;
                    if (CurrentProfile == b.wn.쌜쌅())
                    {
                        NA = ProfileReader[b.wn.싡싀()]?.ToString().Trim(); // field name = NA
                        // For the default profile, the width is read through ColumnReader. After
                        // GetFileDataFromDb, this is the same reader object as ProfileReader,
                        // positioned on the same row.
                        string cw = ColumnReader[b.wn.싡슽()]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(cw))
                            columnWidth = Convert.ToInt32(cw);
                    }
                    else
                    {
                        NA = ProfileReader[b.wn.쌜싛()]?.ToString().Trim(); // field name = NA
                        string cw = ProfileReader[b.wn.싡슽()]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(cw))
                            columnWidth = Convert.ToInt32(cw);
                    }

                    string header = string.Empty;
                    try
                    {
                        // Takes the text between the first '(' and the following ')'. For example,
                        // "Trade Time(Time)" gives "Time". A name with no '(' makes index [1]
                        // throw, and the whole name is used as the header.
                        header = NA.Split('(')[1].Split(')')[0];
                    }
                    catch (Exception err)
                    {
                        header = NA;
                    }
                    DataGridColumn dgclm = null;
                    try
                    {
                        // A column with a null Header makes ToString throw. That row is then
                        // skipped with continue, and val is not advanced.
                        dgclm = objGrid.Columns.Where(k => k.Header.ToString() == header).FirstOrDefault();
                    }
                    catch (Exception err)
                    {
                        continue;
                    }
                    if (dgclm != null)
                    {
                        dgclm.Visibility = Visibility.Visible;
                        dgclm.DisplayIndex = val;
                        dgclm.Width = columnWidth;
                    }
                    val++;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, (int)LogLevel.Critical, b.wn.슱());
            }
            finally
            {
                // Connections and SQLite pools are released only when both the default and the
                // user profile accessors were created.
                if (DefaultProfileDataAccess != null && UserProfileDataAccess != null)
                {
                    DefaultProfileDataAccess.CloseConnection(0);
                    UserProfileDataAccess.CloseConnection(1);

                    MasterSharedMemory.oDataAccessLayer.CloseConnection(0);
                    MasterSharedMemory.oDataAccessLayer1.CloseConnection(1);
                    SQLiteConnection.ClearAllPools();
                }

            }
        }

        /// <summary>
        /// Doubles single quotes, so "O'Brien" becomes "O''Brien"; null stays null. Each string
        /// value placed into SQL text in this class goes through it, while numbers and bools are
        /// appended with ToString.
        /// </summary>
        private static string EscapeSqlValue(string value)
        {
            return value?.Replace("'", "''");
        }

        /// <summary>
        /// Maps a profile name to a query and a connection. An empty name or the reserved default
        /// name uses slot 0 on the default accessor. The second reserved name uses a fixed query on
        /// slot 1. Any other name is quoted into a query on slot 1. UserProfileDataAccess must
        /// already exist for the slot 1 branches; UpdateDatagridColumns creates it before calling.
        /// </summary>
        private SQLiteDataReader GetFileDataFromDb(string fileName)
        {
            try
            {
                string selectClause = string.Empty;
                if (DefaultProfileDataAccess == null)
                    DefaultProfileDataAccess = new DataAccessLayer();
                if (fileName == string.Empty || fileName == b.wn.쌜쌅())
                {
                    DefaultProfileDataAccess.OpenConnection(0);
                    selectClause = b.wn.쌇쌔();
                    ColumnReader = DefaultProfileDataAccess.ExecuteDataReader(0, selectClause, CommandType.Text, null);
                }
                else if (fileName == b.wn.쌜싀())
                {
                    UserProfileDataAccess.OpenConnection(1);
                    selectClause = b.wn.쌇슧();
                    ColumnReader = UserProfileDataAccess.ExecuteDataReader(1, selectClause, CommandType.Text, null);
                }
                else
                {
                    UserProfileDataAccess.OpenConnection(1);
                    selectClause = b.wn.쌇싐() + EscapeSqlValue(fileName) + b.wn.슻슦();
                    ColumnReader = UserProfileDataAccess.ExecuteDataReader(1, selectClause, CommandType.Text, null);
                }
                // The reader is returned open and the caller reads it. If an exception occurs, it
                // is logged and the method returns whatever ColumnReader held before, which may be
                // an older reader or null.
                return ColumnReader;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, (int)LogLevel.Critical, b.wn.슱());
            }
            finally
            {

            }
            return ColumnReader;

        }

        /// <summary>
        /// Three cases depend on CurrentProfile. With the reserved default name or an empty name,
        /// it asks for a new profile name and saves the current layout under it. With the
        /// user-default name, it rewrites the user's default profile if one exists. Any other name
        /// is overwritten with the current layout.
        /// </summary>
        private void SaveClumnProfileInDB()
        {
            if (CurrentProfile == b.wn.쌜쌅() || CurrentProfile == string.Empty)
            {
                System.Windows.MessageBox.Show(b.wn.쌜슩(), b.wn.슻쌢(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information);
                // The name dialog opens modally, owned by the cached view. It is reused if already
                // open.
                FileName obj = Application.Current.Windows.OfType<FileName>().FirstOrDefault();
                if (obj != null)
                {
                    obj.Focus();
                    obj.Owner = objAuctionTradeview;
                    CFE.CleartextFieldOfExchangeApply();
                    obj.ShowDialog();
                    // An empty name after the dialog closes cancels the save.
                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName)) return;
                }
                else
                {
                    obj = new FileName();
                    obj.ResizeMode = ResizeMode.NoResize;
                    obj.Owner = objAuctionTradeview;
                    CFE.CleartextFieldOfExchangeApply();
                    obj.Activate();
                    obj.ShowDialog();
                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName)) return;
                }

                if (FileNameVM.GetInstance.txtProfileNameValidated)
                {
                    ColumnProfilingVM.GetInstance.LoadFileNameForCheckingDuplication(b.wn.싮싪());

                    if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Count > 0)
                    {
                        // The duplicate check ignores case and is limited to this screen, so
                        // "MyCols" clashes with a stored "MYCOLS".
                        if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Any(a => a.FieldName.ToUpper() == FileNameVM.GetInstance.txtProfileName.ToUpper() && a.ScreenName == b.wn.싮싪()))
                        {
                            System.Windows.MessageBox.Show(b.wn.쌜쌔(), b.wn.쌜슧(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Error);
                            return;
                        }
                    }
                    // This order is required. The new name is made the default, then the rows are
                    // inserted (SaveColumnInfoToDb reads txtProfileName), and only then is the
                    // profile re-applied so it reads the new rows.
                    ColumnProfilingVM.GetInstance.UpdateDefaultProfile(FileNameVM.GetInstance.txtProfileName, b.wn.싮싪());
                    SaveColumnInfoToDb();
                    SaveColumnProfile();

                    ColumnProfilingVM.UpdateColumnProfiles();
                    string isPrbDefaultProfilePresent = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(b.wn.싮싪());
                    // Falls back to the first created profile name when no default is found. That
                    // indexing throws if the collection is empty.
                    if (isPrbDefaultProfilePresent.Equals(string.Empty) || isPrbDefaultProfilePresent.Equals(null))
                        ColumnProfilingVM.SelectedColProfile = ColumnProfilingVM.cmbCreatedProfileNameCollection[0];
                    else
                        ColumnProfilingVM.SelectedColProfile = isPrbDefaultProfilePresent;
                }
            }
            else if (CurrentProfile == b.wn.쌜싀())
            {
                string PRBProfilePresentorNot = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(b.wn.싮싪());
                // An empty result means the user has no default profile for this screen, so only a
                // message is shown.
                if (!PRBProfilePresentorNot.Equals(string.Empty))
                    UpdateSelectedColumnprofileInDb(PRBProfilePresentorNot);
                else
                {
                    System.Windows.MessageBox.Show(b.wn.쌜싐(), b.wn.슻쌢(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information);
                }
            }
            else
            {
                UpdateSelectedColumnprofileInDb(CurrentProfile);

            }

        }
        /// <summary>
        /// Takes a snapshot of the visible columns, sorted by DisplayIndex, and matches each to a
        /// field definition for this screen. It then inserts one row per matched column with
        /// DefaultProfile set to true. Widths come from ActualWidth cut to an int, so 87.6 becomes
        /// 87. A visible column with no matching field is not saved.
        /// </summary>
        private void SaveColumnInfoToDb()
        {
            DataGrid objGrid = null;

            objGrid = Application.Current.Windows.OfType<AuctionTrade>().FirstOrDefault().dgAuctionTradeBook;
            ObservableCollection<DataGridColumn> dcList = objGrid.Columns;
            ObservableCollection<ColumnModel> dcObservableCollection = new ObservableCollection<ColumnModel>();
            ObservableCollection<ColumnModel> orderedArrangedCol = new ObservableCollection<ColumnModel>();
            int totCols = dcList.Where(h => h.Visibility.ToString() == b.wn.쌢싊()).Count();

            for (int h = 0; h < objGrid.Columns.Count; h++)
            {
                if (objGrid.Columns[h].Visibility == Visibility.Visible)
                {
                    ColumnModel columnKeepSafeBeforeArrangingInOrder = new ColumnModel();
                    columnKeepSafeBeforeArrangingInOrder.Header = objGrid.Columns[h].Header.ToString();
                    columnKeepSafeBeforeArrangingInOrder.index = (int)objGrid.Columns[h].DisplayIndex;
                    columnKeepSafeBeforeArrangingInOrder.width = (int)objGrid.Columns[h].ActualWidth;
                    dcObservableCollection.Add(columnKeepSafeBeforeArrangingInOrder);
                }
            }
            foreach (ColumnModel item in dcObservableCollection.OrderBy(a => a.index))
            {
                orderedArrangedCol.Add(item);
            }
            ObservableCollection<ColumnProfilingModel> objColumnProfilingModelColl = new ObservableCollection<ColumnProfilingModel>();
            List<TouchlineWindow> ColumnProfileMemory = MasterSharedMemory.objTouchlineCollection.Where(clmProfile => clmProfile.ScreenName == b.wn.싮싪()).ToList();

            for (int v = 0; v < orderedArrangedCol.Count; v++)
            {
                for (int j = 0; j < ColumnProfileMemory.Count; j++)
                {
                    // The first match per column wins. Each field is tested in turn: first whether
                    // its name contains the header wrapped in the two literal values, then whether
                    // the name equals the header exactly.
                    if (ColumnProfileMemory[j].FieldName.Contains(b.wn.쌜쌈() + orderedArrangedCol[v].Header + b.wn.싿슥()))
                    {
                        ColumnProfilingModel colProfilingModel = new ColumnProfilingModel();
                        colProfilingModel.ColumnName = ColumnProfileMemory[j].FieldName;
                        colProfilingModel.DefaultProfile = true;
                        colProfilingModel.ScreenName = ColumnProfileMemory[j].ScreenName;
                        colProfilingModel.ColPriorityValue = ColumnProfileMemory[j].DefaultColumns;
                        colProfilingModel.width = orderedArrangedCol[v].width;
                        objColumnProfilingModelColl.Add(colProfilingModel);
                        break;
                    }
                    else
                        if (ColumnProfileMemory[j].FieldName == orderedArrangedCol[v].Header)
                    {
                        ColumnProfilingModel colProfilingModel = new ColumnProfilingModel();
                        colProfilingModel.ColumnName = ColumnProfileMemory[j].FieldName;
                        colProfilingModel.DefaultProfile = true;
                        colProfilingModel.ScreenName = ColumnProfileMemory[j].ScreenName;
                        colProfilingModel.ColPriorityValue = ColumnProfileMemory[j].DefaultColumns;
                        colProfilingModel.width = orderedArrangedCol[v].width;
                        objColumnProfilingModelColl.Add(colProfilingModel);
                        break;
                    }
                }
            }

            try
            {
                if (UserProfileDataAccess == null)
                    UserProfileDataAccess = new DataAccessLayer();

                UserProfileDataAccess.OpenConnection(1);
                int result = 0;
                foreach (ColumnProfilingModel item in objColumnProfilingModelColl)
                {
                    string insertClause = b.wn.싿싟() + EscapeSqlValue(item.ScreenName) + b.wn.슻싓() + EscapeSqlValue(item.ColumnName) + b.wn.슻싓() + EscapeSqlValue(FileNameVM.GetInstance.txtProfileName)
                        + b.wn.슻싓() + item.ColPriorityValue.ToString() + b.wn.슻싓() + item.DefaultProfile.ToString() + b.wn.슻싓() + item.width.ToString() + b.wn.싿신();

                    result = UserProfileDataAccess.ExecuteNonQuery(1, insertClause, CommandType.Text, null);
                }
                // result holds only the count from the last insert, so the message reflects that
                // insert alone. With no matched columns, no message appears.
                if (result > 0)
                    System.Windows.MessageBox.Show(b.wn.싿쌋(), b.wn.슻쌢(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, (int)LogLevel.Critical, b.wn.슱());
            }
            finally
            {
                // Closes slot 1 and clears the SQLite pools even when the insert fails.
                UserProfileDataAccess.CloseConnection(1);
                SQLiteConnection.ClearAllPools();
            }


        }

        /// <summary>
        /// Takes the same snapshot of the visible columns, but matches them against the stored rows
        /// of this profile. DefaultProfile and ColPriorityValue are kept from the stored row, and
        /// the width is taken from the grid now. All rows of the profile are then deleted and
        /// reinserted in display order, so columns hidden now drop out of the profile.
        /// </summary>
        private void UpdateSelectedColumnprofileInDb(string profileName)
        {
            try
            {
                ColumnProfilingVM.FetchColumnsFromMemory(profileName, b.wn.싮싪());
                DataGrid objGrid = null;
                objGrid = Application.Current.Windows.OfType<AuctionTrade>().FirstOrDefault().dgAuctionTradeBook;
                ObservableCollection<DataGridColumn> dcList = objGrid.Columns;
                ObservableCollection<ColumnModel> dcObservableCollection = new ObservableCollection<ColumnModel>();
                ObservableCollection<ColumnModel> orderedArrangedCol = new ObservableCollection<ColumnModel>();
                int totCols = dcList.Where(h => h.Visibility.ToString() == b.wn.쌢싊()).Count();

                for (int h = 0; h < objGrid.Columns.Count; h++)
                {
                    if (objGrid.Columns[h].Visibility == Visibility.Visible)
                    {
                        ColumnModel columnKeepSafeBeforeArrangingInOrder = new ColumnModel();
                        columnKeepSafeBeforeArrangingInOrder.Header = objGrid.Columns[h].Header.ToString();
                        columnKeepSafeBeforeArrangingInOrder.index = (int)objGrid.Columns[h].DisplayIndex;
                        columnKeepSafeBeforeArrangingInOrder.width = (int)objGrid.Columns[h].ActualWidth;
                        dcObservableCollection.Add(columnKeepSafeBeforeArrangingInOrder);
                    }


                }
                foreach (ColumnModel item in dcObservableCollection.OrderBy(a => a.index))
                {
                    orderedArrangedCol.Add(item);
                }

                int val = 0;
                ObservableCollection<ColumnProfilingModel> objColumnProfilingModelColl = new ObservableCollection<ColumnProfilingModel>();
                for (int n = 0; n < orderedArrangedCol.Count; n++)
                {
                    for (int profiles = 0; profiles < ColumnProfilingVM.FetchedColumnsFromMemory.Count; profiles++)
                    {
                        if (ColumnProfilingVM.FetchedColumnsFromMemory[profiles].ColumnName.Contains(b.wn.쌜쌈() + orderedArrangedCol[n].Header + b.wn.싿슥()))
                        {
                            ColumnProfilingModel colProfilingModel = new ColumnProfilingModel();
                            colProfilingModel.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[profiles].ColumnName;
                            colProfilingModel.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[profiles].DefaultProfile;
                            colProfilingModel.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[profiles].ScreenName;
                            colProfilingModel.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[profiles].ColPriorityValue;
                            colProfilingModel.width = orderedArrangedCol[n].width;
                            objColumnProfilingModelColl.Add(colProfilingModel);
                            break;
                        }
                        else
                            if (ColumnProfilingVM.FetchedColumnsFromMemory[profiles].ColumnName == orderedArrangedCol[n].Header)
                        {
                            ColumnProfilingModel colProfilingModel = new ColumnProfilingModel();
                            colProfilingModel.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[profiles].ColumnName;
                            colProfilingModel.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[profiles].DefaultProfile;
                            colProfilingModel.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[profiles].ScreenName;
                            colProfilingModel.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[profiles].ColPriorityValue;
                            colProfilingModel.width = orderedArrangedCol[n].width;
                            objColumnProfilingModelColl.Add(colProfilingModel);
                            break;
                        }
                    }
                }

                // Relies on UserProfileDataAccess already existing; UpdateDatagridColumns creates
                // it during construction.
                UserProfileDataAccess.OpenConnection(1);
                string deleteClause = b.wn.쌇쌈() + EscapeSqlValue(profileName) + b.wn.싿싧();

                UserProfileDataAccess.ExecuteNonQuery(1, deleteClause, CommandType.Text, null);

                int result = 0;
                foreach (ColumnProfilingModel item in objColumnProfilingModelColl)
                {
                    string insertClause = b.wn.싿슻() + EscapeSqlValue(item.ScreenName) + b.wn.슻싓() + EscapeSqlValue(item.ColumnName) + b.wn.슻싓() + EscapeSqlValue(profileName)
                        + b.wn.슻싓() + item.ColPriorityValue.ToString() + b.wn.슻싓() + item.DefaultProfile.ToString() + b.wn.슻싓() + item.width.ToString() + b.wn.싿신();

                    result = UserProfileDataAccess.ExecuteNonQuery(1, insertClause, CommandType.Text, null);
                }
                if (result > 0)
                    MessageBox.Show(b.wn.싿쌋(), b.wn.슻쌢(), System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information);

            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, (int)LogLevel.Critical, b.wn.슱());
            }
            finally
            {
                UserProfileDataAccess.CloseConnection(1);
                SQLiteConnection.ClearAllPools();
            }
        }


        /// <summary>
        /// Reuses an open ProfileSettings window or creates one, owned by the main window, and
        /// selects tab index 5. SelectedWindow is set to the same screen key used by this window's
        /// profile queries. The window is removed from the window dictionary by name and then added
        /// back.
        /// </summary>
        private void openColumnprofiling()
        {
            ProfileSettings obj = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
            if (obj != null)
            {
                obj.Owner = Application.Current.MainWindow;
                obj.Focus();
                obj.tcProfiles.SelectedIndex = 5;
                obj.Show();
                ColumnProfilingVM.SelectedWindow = b.wn.싮싪();
            }
            else
            {
                obj = new ProfileSettings();
                obj.ResizeMode = ResizeMode.NoResize;
                obj.Owner = Application.Current.MainWindow;
                obj.Activate();
                obj.tcProfiles.SelectedIndex = 5;
                obj.Show();

                object selectAndUpdate = obj.cmbColumnProfile.Content;

                ColumnProfilingVM.SelectedWindow = b.wn.싮싪();
            }
            CommonFunctions.RemoveFromWindowsDict(obj?.Name);
            CommonFunctions.AddInWindowsDict(obj);
        }
    }
}
