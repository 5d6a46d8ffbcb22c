/*
 * Backs the auction pending-offers window: it keeps an observable collection of rows built from
 * the shared auction order memory, each enriched with cut-off rate, last traded price, premium,
 * offer spread, deviation and a risk class, and exposes commands for modify, delete, export and
 * key stepping. The constructor replays every existing order through
 * objPendingIOE_AuOrderResponseReceived and then subscribes that handler to order replies, so both
 * paths update rows the same way. Filtering rebuilds the collection from scratch, while broadcast
 * handlers patch rows in place. Column layouts are loaded from and saved to SQLite profile tables,
 * and the window reference, delete queue and instance are static.
 */
using BroadcastHelper;
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Processor.Auction;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Auction;
using CommonFrontEnd.View.Profiling;
using CommonFrontEnd.View.Settings;
using CommonFrontEnd.ViewModel.Profiling;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using Finisar.SQLite;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;

namespace CommonFrontEnd.ViewModel.Auction
{
    public class AuctionPendingVM : BaseViewModel
    {
        /// <summary>
        /// Static flag that OnIntermediateClick sets to true whenever it shows the intermediate
        /// window; nothing in this class sets it back to false.
        /// </summary>
        public static bool IntermediateWindowOpen = false;
        /// <summary>
        /// Backing field for GetInstance, created lazily on first access and then reused for the
        /// life of the process.
        /// </summary>
        static AuctionPendingVM objAuctionPendingVM = null;
        const string screen_Typ = "Auction Pending Order";

        #region Declaration

        /// <summary>
        /// Filled by OnRemoveButtonClick with one delete request per selected row and cleared at
        /// the start of each remove; entries are stored as object, so readers cast them back to
        /// AuctionOrderModel as the first send does.
        /// </summary>
        public static List<object> AuctionPendingOfferQueue = new List<object>();
        /// <summary>
        /// Reset to zero together with the delete queue on each remove run; it is public and
        /// static, so any code reading it sees the value shared across instances.
        /// </summary>
        public static int indexNo = 0;

        /// <summary>
        /// Static multicast delegate; the constructor appends SetColumnProfiling when the pending
        /// window already exists, so invoking it reapplies the stored column layout on every
        /// instance that subscribed.
        /// </summary>
        public static Action LoadColumnProfiling;
        /// <summary>
        /// Created on demand by SelectProfileName and SaveColProfileToDb; index 1 is used for user
        /// profiles and the current profile, index 0 for the original layout, and
        /// SelectedProfileName's finally block closes these and the MasterSharedMemory pair
        /// together.
        /// </summary>
        public static DataAccessLayer oDataAccessLayer1;
        public static DataAccessLayer oDataAccessLayer;

        /// <summary>
        /// Used to build the mass-delete reply: SelectedValueCount is the number of rows sent for
        /// deletion and OfferRemoveCount counts successful delete replies, e.g. three selected rows
        /// with two confirmed give the formatted message with 3 and 2.
        /// </summary>
        public int SelectedValueCount = 0;
        public int OfferRemoveCount = 0;
        public CollectionViewSource viewSource = null;

        // title variable of Auction Pending Page
        private string _titleAuctionPending = CommonFunctions.Prepare_Auction_Window_Headers(LS.NSEMW3_Display);
        /// <summary>
        /// Holds the current grid-lines text; GridLinesMenuClick passes it by ref to the shared
        /// toggle and stores what comes back.
        /// </summary>
        private string _GridLinesVisibility = LS.SEMW3_GridLinesAll;

        /// <summary>
        /// Shared by the validation chain in OnModifyButtonClick through ref parameters; the
        /// message is reset to empty before the chain, and a non-empty message after any step stops
        /// the modify.
        /// </summary>
        private string _ReplyMessage = string.Empty;
        private string _ReplyMessageCode = string.Empty;
        /// <summary>
        /// Updated from the grid's SelectedIndex each time SelectedRow is set to a non-null row
        /// while the window is known.
        /// </summary>
        public int dgIndex = 0;

        /// <summary>
        /// SelectProfileName stores its reader in oSQLiteDataReader and returns it, so after
        /// SelectedProfileName runs both fields refer to the same reader and reading either one
        /// reads the current row.
        /// </summary>
        public SQLiteDataReader oSQLiteDataReader = null;
        public SQLiteDataReader obSQLiteDataReader = null;
        /// <summary>
        /// Set by SelectedProfileName to the profile actually loaded (original, current or a custom
        /// name) and read by SaveColProfile to choose between prompting for a new name, saving to
        /// the user default or overwriting the named profile.
        /// </summary>
        public string ProfileNm = string.Empty;

        #endregion

        #region Properties
        /// <summary>
        /// Rewritten by FilterData and by the reply handler with a record count inserted before the
        /// first ':' of the prepared header.
        /// </summary>
        public string titleAuctionPending
        {
            get { return _titleAuctionPending; }
            set
            {
                _titleAuctionPending = value;
                this.NotifyPropertyChanged("titleAuctionPending");
            }
        }
       
        
        /// <summary>
        /// Subscribes the TL for the Selected scrip from grid
        /// </summary>
        string _SelectedTLScripCode;
        /// <summary>
        /// Setting a scrip code reapplies the touchline filter only while TouchLineIsChecked is
        /// true; otherwise the value is just stored.
        /// </summary>
        public string SelectedTLScripCode
        {
            get { return _SelectedTLScripCode; }
            set
            {
                _SelectedTLScripCode = value;
                NotifyStaticPropertyChanged("SelectedTLScripCode");

                if (TouchLineIsChecked) UpdateTouchLine();
            }
        }
        private Queue<string> _subscribescripqueue;
        public Queue<string> SubscribeScripQueue
        {
            get { return _subscribescripqueue; }
            set
            {
                _subscribescripqueue = value;
                this.NotifyPropertyChanged("SubscribeScripQueue");
            }
        }

        private string _txtScripId;
        /// <summary>
        /// The four text fields (scrip, quantity, rate, client) are filled from SelectedRow by
        /// UpdateFields, cleared by ClearFields, and read back by OnModifyButtonClick as the new
        /// values of the order.
        /// </summary>
        public string txtScripId
        {
            get { return _txtScripId; }
            set
            {
                _txtScripId = value;
                this.NotifyPropertyChanged("txtScripId");
            }
        }

        private string _txtQty;
        public string txtQty
        {
            get { return _txtQty; }
            set
            {
                _txtQty = value;
                this.NotifyPropertyChanged("txtQty");
            }
        }

        private string _txtRate;
        public string txtRate
        {
            get { return _txtRate; }
            set
            {
                _txtRate = value;
                this.NotifyPropertyChanged("txtRate");
            }
        }

        private string _ScripCodeFilterTxt;

        /// <summary>
        /// A value that int.TryParse accepts is matched as a scrip code prefix, anything else as a
        /// scrip id prefix; see AuctionVMFilteredCollection.
        /// </summary>
        public string ScripCodeFilterTxt
        {
            get { return _ScripCodeFilterTxt; }
            set
            {
                _ScripCodeFilterTxt = value;
                this.NotifyPropertyChanged("ScripCodeFilterTxt");
            }
        }


        private bool _TouchLineIsChecked = false;
        /// <summary>
        /// The setter always calls UpdateTouchLine, which acts only when the box is checked;
        /// unchecking leaves the filter text and grid as they were.
        /// </summary>
        public bool TouchLineIsChecked
        {
            get { return _TouchLineIsChecked; }
            set
            {
                _TouchLineIsChecked = value;
                this.NotifyPropertyChanged("TouchLineIsChecked");
                UpdateTouchLine();
            }
        }

        private string _ClientIDFilterTxt;
        /// <summary>
        /// Matched as a trimmed, upper-cased prefix of each order's client id; an empty or null
        /// value lets every client through.
        /// </summary>
        public string ClientIDFilterTxt
        {
            get { return _ClientIDFilterTxt; }
            set
            {
                _ClientIDFilterTxt = value;
                this.NotifyPropertyChanged("ClientIDFilterTxt");
            }
        }

        private string _txtShortClientId;
        public string txtShortClientId
        {
            get { return _txtShortClientId; }
            set
            {
                _txtShortClientId = value;
                this.NotifyPropertyChanged("txtShortClientId");
            }
        }
        private string _txtReply;
        /// <summary>
        /// Status line of the window; handlers write validation errors, exchange reply text and
        /// selection hints here, and several actions clear it first.
        /// </summary>
        public string txtReply
        {
            get { return _txtReply; }
            set
            {
                _txtReply = value;
                this.NotifyPropertyChanged("txtReply");
            }
        }

        RelayCommand _addMenuColProfile;
        /// <summary>
        /// The profile menu commands work in sequence: AddMenuColProfile fills the submenu with
        /// saved names, OnClickOfProfile applies the clicked name, and OnClickOfSaveColProfile
        /// saves the current grid layout.
        /// </summary>
        public RelayCommand AddMenuColProfile
        {
            get { return _addMenuColProfile ?? (_addMenuColProfile = new RelayCommand(o => ColprofileSettings())); }
        }

        RelayCommand _open_col_profile;
        public RelayCommand Open_Col_Profile
        {
            get { return _open_col_profile ?? (_open_col_profile = new RelayCommand(o => Open_columnprofile_window())); }
        }

        RelayCommand _onclickofsavecolprofile;
        public RelayCommand OnClickOfSaveColProfile
        {
            get { return _onclickofsavecolprofile ?? (_onclickofsavecolprofile = new RelayCommand(o => SaveColProfile())); }
        }

        RelayCommand _onclickofprofile;
        public RelayCommand OnClickOfProfile
        {
            get { return _onclickofprofile ?? (_onclickofprofile = new RelayCommand(OnSubmenuSelection)); }
        }

        RelayCommand _myLocationChanged;
        public RelayCommand myLocationChanged
        {
            get { return _myLocationChanged ?? (_myLocationChanged = new RelayCommand(o => CommonFunctions.SetWindowsLocation(o))); }
        }

        RelayCommand _focusLost;
        /// <summary>
        /// Leaving the filter box rebuilds the grid; passing LS.FocusOnGrid as the parameter also
        /// moves focus to the data grid.
        /// </summary>
        public RelayCommand FocusLost
        {
            get { return _focusLost ?? (_focusLost = new RelayCommand(OnScripCodeFilterChange)); }
        }

        RelayCommand _dataGridDoubleClick;
        /// <summary>
        /// Double-clicking a row opens the best-five view for that row's scrip.
        /// </summary>
        public RelayCommand DataGridDoubleClick
        {
            get { return _dataGridDoubleClick ?? (_dataGridDoubleClick = new RelayCommand(o => OnSelectedRowButtonClick())); }
        }

        RelayCommand _selectionChanged;
        /// <summary>
        /// Keeps SelectedRow in step with a single grid selection; multi-selection only clears the
        /// edit fields.
        /// </summary>
        public RelayCommand SelectionChanged
        {
            get { return _selectionChanged ?? (_selectionChanged = new RelayCommand(OnSelectionChanged)); }
        }

        RelayCommand _btnRemoveClick;
        /// <summary>
        /// Sends delete requests for every selected row, starting with the first queued one.
        /// </summary>
        public RelayCommand btnRemoveClick
        {
            get { return _btnRemoveClick ?? (_btnRemoveClick = new RelayCommand(o => OnRemoveButtonClick())); }
        }

        RelayCommand _mniOfferExportExcel;
        /// <summary>
        /// Writes the visible collection to a tab-separated text file chosen by the user.
        /// </summary>
        public RelayCommand ExportExcel
        {
            get { return _mniOfferExportExcel ?? (_mniOfferExportExcel = new RelayCommand(o => ExportExcelButtonClick())); }
        }

        RelayCommand _btnChangeClick;
        /// <summary>
        /// Sends a modify request built from the edit fields for exactly one selected row.
        /// </summary>
        public RelayCommand btnChangeClick
        {
            get { return _btnChangeClick ?? (_btnChangeClick = new RelayCommand(o => OnModifyButtonClick())); }
        }
        RelayCommand _riskRefresh;
        /// <summary>
        /// Recomputes cut-off, LTP and risk columns for all rows from the current broadcast memory.
        /// </summary>
        public RelayCommand RiskRefresh
        {
            get { return _riskRefresh ?? (_riskRefresh = new RelayCommand(o => RiskRefreshOnGrid())); }
        }
        RelayCommand _btnIntermediateClick;
        /// <summary>
        /// Opens or brings forward the intermediate window when at least one row is selected.
        /// </summary>
        public RelayCommand btnIntermediateClick
        {
            get { return _btnIntermediateClick ?? (_btnIntermediateClick = new RelayCommand(o => OnIntermediateClick())); }
        }

        RelayCommand _closeWindowsOnEscape;

        public RelayCommand CloseWindowsOnEscape
        {
            // Clears the reply, re-enables the owner window and closes the pending window.
            get { return _closeWindowsOnEscape ?? (_closeWindowsOnEscape = new RelayCommand(OnEscapeKeyPress)); }
        }
        RelayCommand _auctionRateKeyCommand;

        /// <summary>
        /// The command parameter is compared with LS.UP or LS.DOWN to decide the step direction.
        /// </summary>
        public RelayCommand AuctionRateKeyCommand
        {
            get { return _auctionRateKeyCommand ?? (_auctionRateKeyCommand = new RelayCommand(AuctionRateKeyCommandClick)); }
        }
        RelayCommand _auctionQtyKeyCommand;

        /// <summary>
        /// Steps the quantity box by the scrip's market lot; the parameter chooses LS.UP or
        /// LS.DOWN.
        /// </summary>
        public RelayCommand AuctionQtyKeyCommand
        {
            get { return _auctionQtyKeyCommand ?? (_auctionQtyKeyCommand = new RelayCommand(AuctionQtyKeyCommandClick)); }
        }
        RelayCommand _gridSelection;

        /// <summary>
        /// The parameter string is handed to HomeEndSelection to move the grid selection to the
        /// first or last row.
        /// </summary>
        public RelayCommand GridSelection
        {
            get { return _gridSelection ?? (_gridSelection = new RelayCommand(OnFocusTopandBottom)); }
        }

        public string GridLinesVisibility
        {
            get { return _GridLinesVisibility; }
            set
            {
                _GridLinesVisibility = value;
                NotifyPropertyChanged("GridLinesVisibility");
            }
        }
        /// <summary>
        /// Static cache of the pending window; several handlers look it up again when it is null
        /// because the view model can exist before the window does.
        /// </summary>
        static View.Auction.AuctionPending Auction_window = null;

        /// <summary>
        /// Gridlines Visibility in Pending Grid
        /// </summary>
        private void GridLinesMenuClick()
        {
            // Uses the first open pending window; when none is open the toggle does nothing, and
            // the new text is written both to the property and to the GridLines_visible menu item
            // header.
            View.Auction.AuctionPending objauction = Application.Current.Windows.OfType<View.Auction.AuctionPending>().FirstOrDefault();
            if (objauction != null)
            {
                string pendingGridLinesVisibility = GridLinesVisibility;
                CommonFunctions.EnableDisableGridLine(objauction.dgData, ref pendingGridLinesVisibility);
                GridLinesVisibility = pendingGridLinesVisibility;
                object pendingGridLines = objauction.FindName("GridLines_visible");
                ((MenuItem)pendingGridLines).Header = pendingGridLinesVisibility;
            }
        }

        RelayCommand _GridLines_visible;

        public RelayCommand GridLines_visible
        {
            get { return _GridLines_visible ?? (_GridLines_visible = new RelayCommand(o => GridLinesMenuClick())); }
        }


        #endregion

        #region Private Methods
        void OnIntermediateClick()
        {
            // An already open intermediate window is re-registered in the shared window dictionary
            // by removing its name and adding it again before anything else happens.
            AuctionIntermediate obj = Application.Current.Windows.OfType<AuctionIntermediate>().FirstOrDefault();
            if (obj != null)
            {
                CommonFunctions.RemoveFromWindowsDict(obj?.Name);
                CommonFunctions.AddInWindowsDict(obj);
            }
            // Nothing further happens without a grid selection; OnOfferEntryButtonClick writes the
            // hint to the reply line in that case.
            bool CheckSelectedSccrip = OnOfferEntryButtonClick();
            if (CheckSelectedSccrip)
            {
                AuctionIntermediate IntermediatewindowFront = Application.Current.Windows.OfType<AuctionIntermediate>().FirstOrDefault();
                if (IntermediatewindowFront != null)
                {
                    // An existing window is restored from minimized before focusing, then its grid
                    // is repopulated before Show, while a new window is shown first and populated
                    // afterwards.
                    if (IntermediatewindowFront.WindowState == WindowState.Minimized)
                        IntermediatewindowFront.WindowState = WindowState.Normal;
                    IntermediatewindowFront.Focus();
                    AuctionIntermediateVM.GetInstance.populateGrid();
                    IntermediatewindowFront.Owner = Application.Current.MainWindow;
                    IntermediatewindowFront.Show();
                    IntermediateWindowOpen = true;
                }
                else
                {
                    IntermediatewindowFront = new AuctionIntermediate();
                    IntermediatewindowFront.Owner = Application.Current.MainWindow;
                    IntermediatewindowFront.Activate();
                    IntermediatewindowFront.Show();
                    AuctionIntermediateVM.GetInstance.populateGrid();
                    IntermediateWindowOpen = true;
                }

                // Both the pending window and the intermediate window are re-registered after the
                // intermediate one is shown, so the dictionary holds their current instances.
                Auction_window = Application.Current.Windows.OfType<View.Auction.AuctionPending>().FirstOrDefault();
                if (Auction_window != null)
                {
                    CommonFunctions.RemoveFromWindowsDict(Auction_window?.Name);
                    CommonFunctions.AddInWindowsDict(Auction_window);
                }
                CommonFunctions.RemoveFromWindowsDict(IntermediatewindowFront?.Name);
                CommonFunctions.AddInWindowsDict(IntermediatewindowFront);
            }
        }
        public void RiskRefreshOnGrid()
        {
            // Each row is recalculated from current broadcast memory in the same order
            // PopulateModel uses: cut-off, LTP, premium and spread, deviation, then risk.
            foreach (Auction_Pending_Model obj in AuctionPendingCollection)
            {
                if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDictAuction != null &&
                    BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDictAuction.ContainsKey(Convert.ToInt32(obj.ScripCode_l)))
                {
                    // Cut-off values arrive scaled by 100, e.g. 10250 becomes 102.5 and is shown
                    // with the F format; a scrip missing from the auction dictionary shows
                    // LS.E_NOT_AVAILABLE with a zero rate.
                    obj.CutOff = string.Format("{0:F}", Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDictAuction[Convert.ToInt32(obj.ScripCode_l)].DetBestCutOffRates_sa[0].CutOffRate_l / Math.Pow(10, 2)));
                    obj.CutOffRate = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDictAuction[Convert.ToInt32(obj.ScripCode_l)].DetBestCutOffRates_sa[0].CutOffRate_l / Math.Pow(10, 2);
                }
                else
                {
                    obj.CutOff = LS.E_NOT_AVAILABLE;
                    obj.CutOffRate = 0;
                }
                // A broadcast LTP equal to LS.MW_LTP_DEFAULT or empty blanks the LTP and zeroes
                // LastTradedPrice; the LS.I_Show value blanks only the displayed text while the
                // numeric price is still taken from objScripDetailsConDict.
                if (CommonFunctions.GetLTPBCast(Convert.ToInt32(obj.ScripCode_l)) != LS.MW_LTP_DEFAULT && !string.IsNullOrEmpty(CommonFunctions.GetLTPBCast(Convert.ToInt32(obj.ScripCode_l))))
                {
                    if (LS.I_Show == CommonFunctions.GetLTPBCast(Convert.ToInt32(obj.ScripCode_l)))
                    {
                        obj.LTP = string.Empty;
                    }
                    else { obj.LTP = CommonFunctions.GetLTPBCast(Convert.ToInt32(obj.ScripCode_l)); }

                    if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(Convert.ToInt32(obj.ScripCode_l)))
                        obj.LastTradedPrice = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[Convert.ToInt32(obj.ScripCode_l)].LastTradeRate_l / Math.Pow(10, 2);
                }
                else
                {
                    obj.LTP = string.Empty;
                    obj.LastTradedPrice = 0;
                }
                // A zero premium, which happens whenever the rate or LTP is zero, also blanks the
                // offer spread, so spread is only shown alongside a premium.
                if (CalculatePercentagePremium(obj.Rate_l, obj.LastTradedPrice) != 0)
                {
                    obj.PercentagePremium = string.Format("{0:F}", CalculatePercentagePremium(obj.Rate_l, obj.LastTradedPrice));
                    obj.percentagePremiumInDouble = CalculatePercentagePremium(obj.Rate_l, obj.LastTradedPrice);

                    obj.PercentageOfferSpread = string.Format("{0:F}", CalculateOfferSpread(obj.CutOffRate, obj.Rate_l, obj.LastTradedPrice));
                    obj.PercentOfferSpreadInDouble = CalculateOfferSpread(obj.CutOffRate, obj.Rate_l, obj.LastTradedPrice);
                }
                else
                {
                    obj.PercentagePremium = string.Empty;
                    obj.percentagePremiumInDouble = 0;
                    obj.PercentageOfferSpread = string.Empty;
                    obj.PercentOfferSpreadInDouble = 0;
                }
                // Deviation against the closing rate is blank when it evaluates to exactly zero,
                // including when the scrip is missing from the master or has no closing rate.
                if (CalculateDeviation(obj.Rate_l, Convert.ToInt32(obj.ScripCode_l)) != 0)
                {
                    obj.Deviation = string.Format("{0:F}", CalculateDeviation(obj.Rate_l, Convert.ToInt32(obj.ScripCode_l)));
                    obj.DeviationInDouble = CalculateDeviation(obj.Rate_l, Convert.ToInt32(obj.ScripCode_l));
                }
                else
                {
                    obj.Deviation = string.Empty;
                    obj.DeviationInDouble = 0;
                }
                // Risk needs a displayed LTP; without one the category reads LS.E_NOT_AVAILABLE
                // and the Risk letter keeps its previous value.
                if (string.IsNullOrEmpty(obj.LTP))
                {
                    obj.RiskCategoryLevel = LS.E_NOT_AVAILABLE;
                }
                else
                {
                    char riskValue = 'X';
                    obj.RiskCategoryLevel = Evaluaterisk(obj.PercentagePremium, obj.PercentageOfferSpread, out riskValue);
                    obj.Risk = riskValue;
                }
            }
            RefreshSortView();
        }
        /// <summary>
        /// Only acts when the touchline box is checked and a scrip code is set; it looks the code
        /// up in the auction master, puts that scrip id into the filter and rebuilds the grid as if
        /// the filter box had lost focus.
        /// </summary>
        private void UpdateTouchLine()
        {
            if (TouchLineIsChecked)
            {
                if (!string.IsNullOrEmpty(SelectedTLScripCode))
                {
                    ScripCodeFilterTxt = MainWindowVM.AuctionMaster[Convert.ToInt32(SelectedTLScripCode)].ScripId_ca;
                    OnScripCodeFilterChange(null);
                }
            }
        }
        public void RefreshSortView()
        {
        }
        void ExportExcelButtonClick()
        {
            // An empty collection stops the export with a warning before any dialog is shown.
            if (AuctionPendingCollection.Count == 0)
            {
                MessageBox.Show("No Records To Export", LS.ERROR_MESSAGEBOX, MessageBoxButton.OK, MessageBoxImage.Warning);
                return;
            }
            StreamWriter sw = null;
            Microsoft.Win32.SaveFileDialog saveFileDialog1 = new Microsoft.Win32.SaveFileDialog();
            saveFileDialog1.DefaultExt = LS.CONST_FILE_TYPE_TXT;
            saveFileDialog1.Filter = "TXT Files|*.txt";

            bool? result = saveFileDialog1.ShowDialog();
            if (result == true)
            {
                try
                {
                    // File.CreateText creates or overwrites the chosen file.
                    sw = File.CreateText(saveFileDialog1.FileName);

                    // The header names nine tab-separated columns, matching the fields written per
                    // row below.
                    sw.WriteLine(LS.ColMW3_Script + "\t" + LS.ColMW3_Rate + "\t" +
                    LS.ColMW3_Quantity + "\t" + LS.ColMW3_Exec_Qty + "\t" + LS.ColMW3_CutOffPrice + "\t" + LS.ColMW3_Client + "\t" + LS.ColMW3_time + "\t" + LS.ColMW3_OR_Id + "\t" + LS.ColMW3_Reply);
                    foreach (Auction_Pending_Model item in AuctionPendingCollection)
                    {
                        // Rate is written as the raw Rate_l integer scaled by 100 (e.g. 10550 for
                        // 105.50), time with millisecond precision, and the reply text
                        // upper-cased, or empty when Filler_s is null.
                        sw.WriteLine(item.ScripId + "\t" + item.Rate_l + "\t" +
                          item.OfferQuantity + "\t" + item.ExecQty_l + "\t" + item.CutOff + "\t" + item.Client + "\t" + item.Time.ToString("HH:mm:ss:fff") + "\t" + item.Id + "\t" + item.Filler_s?.ToUpper());
                    }

                    MessageBox.Show(LS.ExportedOfferTo + saveFileDialog1.FileName.ToString(), LS.MW_InformationBox, MessageBoxButton.OK);
                }
                catch (IOException exIo)
                {
                    ExceptionUtility.LogError(exIo);
                    MessageBox.Show(LS.MW_ExceptionOccured, LS.ERROR_MESSAGEBOX, MessageBoxButton.OK, MessageBoxImage.Warning);
                }
                catch (Exception ex)//AllExceptionsHandled
                {
                    ExceptionUtility.LogError(ex);
                    MessageBox.Show(LS.FAILED_TO_DOWNLOAD, LS.ERROR_MESSAGEBOX, MessageBoxButton.OK, MessageBoxImage.Error);
                }
                finally
                {
                    // The writer is flushed and closed whether the export succeeded or failed; it
                    // stays null when CreateText itself threw.
                    if (sw != null)
                    {
                        sw.Flush();
                        sw.Close();
                    }
                }
            }
        }

        /// <summary>
        /// Evaluate risk categorylevel based on % of offerspread and % of premimum
        /// </summary>
        /// <param name="premium"></param>
        /// <param name="offerspread"></param>
        /// <param name="riskValue"></param>
        /// <returns></returns>
        private string Evaluaterisk(string premium, string offerspread, out char riskValue)
        {
            // Inputs are the formatted premium and spread strings; TryParse leaves zero for an
            // empty or unparsable value, so a blank spread is treated as 0.
            double pre;
            double offs;
            double.TryParse(premium, out pre);
            double.TryParse(offerspread, out offs);

            // Checks run in order and the first match wins, e.g. premium "5.00" with spread
            // "-3.00" gives pre > 0 and offs < 0, so 'C' and high risk; a value that formatted as
            // "0.00" counts as zero here even if the raw figure was not.
            if (pre < 0 && offs >= 0)
            {
                riskValue = 'A';
                return LS.AuctionNoRisk;
            }
            else if (pre < 0 && offs < 0)
            {
                riskValue = 'B';
                return LS.AuctionNoRisk;
            }
            else if (pre > 0 && offs < 0)
            {
                riskValue = 'C';
                return LS.AuctionHighRisk;
            }
            else if (pre == 0 && offs > 0)
            {
                riskValue = 'D';
                return LS.AuctionHighRisk;
            }
            else if (pre > 0 && offs > 0)
            {
                riskValue = 'E';
                return LS.AuctionLowRisk;
            }
            else
            {
                // Reached for the remaining combinations: zero premium with zero or negative
                // spread, and positive premium with zero spread.
                riskValue = 'F';
                return LS.AuctionLowRisk;
            }
        }
        private void OnEscapeKeyPress(object param)
        {
            // The window is looked up afresh, its location saved, and its owner re-enabled and
            // activated before the window is unregistered and closed.
            txtReply = string.Empty;
            Auction_window = Application.Current.Windows.OfType<View.Auction.AuctionPending>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(Auction_window);
            if (Auction_window.Owner != null)
            {
                Auction_window.Owner.IsEnabled = true;
                Auction_window.Owner.Focus();
                Auction_window.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(Auction_window?.Name);
            Auction_window?.Close();
        }
        public void AuctionRateKeyCommandClick(object param)
        {
            if (Auction_window == null)
                Auction_window = Application.Current.Windows.OfType<View.Auction.AuctionPending>().FirstOrDefault();

            long scripCode = 0;
            string replyMessage = string.Empty, replyMessage2 = string.Empty;
            // Rate stepping needs a selected row with a positive scrip code; a missing row shows a
            // hint and a non-positive code returns silently.
            if (SelectedRow != null)
            {
                if (Convert.ToInt64(SelectedRow.ScripCode_l) <= 0)
                    return;
                scripCode = Convert.ToInt64(SelectedRow.ScripCode_l);
            }
            else
            {
                txtReply = LS.E_NO_SELECTED_VALUE_FOR_RATE_KEY_OPERATION;
                return;
            }
            // Stepping only happens while the rate box has focus; the current text is validated
            // first and any validation message is shown instead of changing the rate.
            if (Auction_window.txtRate.IsFocused)
            {
                Common.Validations.ValidateAuctionPrice1(Convert.ToString(scripCode), Auction_window.txtRate.Text, ref replyMessage, ref replyMessage2, 'R');
                if (replyMessage != string.Empty)
                {
                    txtReply = replyMessage;
                }
                else if (Convert.ToString(param) == LS.UP)
                {
                    Auction_window.txtRate.Text = CommonFunctions.AuctionRateKeyFunction(Auction_window.txtRate.Text, scripCode, LS.UP);
                }
                else if (Convert.ToString(param) == LS.DOWN)
                {
                    Auction_window.txtRate.Text = CommonFunctions.AuctionRateKeyFunction(Auction_window.txtRate.Text, scripCode, LS.DOWN);
                }

            }
        }
        public void AuctionQtyKeyCommandClick(object param)
        {
            if (Auction_window == null)
                Auction_window = Application.Current.Windows.OfType<View.Auction.AuctionPending>().FirstOrDefault();

            long scripCode = 0;
            string replymsg = LS.E_NOT_AVAILABLE;
            int Lotsize = 0;
            long qty = 0;
            //Clearing the reply textbox while pressing qty key
            txtReply = string.Empty;
            // Unparsable quantity text is treated as 0, so an UP step from an empty box yields
            // exactly one lot.
            long.TryParse(Auction_window.txtQty.Text, out qty);
            if (SelectedRow != null)
            {
                if (Convert.ToInt64(SelectedRow.ScripCode_l) <= 0)
                    return;
                scripCode = Convert.ToInt64(SelectedRow.ScripCode_l);
            }
            else
            {
                txtReply = LS.E_NO_SELECTED_VALUE_FOR_RATE_KEY_OPERATION;
                return;
            }
            // The step is the scrip's market lot from the auction master.
            Lotsize = MainWindowVM.AuctionMaster[Convert.ToInt32(scripCode)].MktLot_l;//TKT4570
            // With a lot of 50, UP on 120 gives 170 and DOWN gives 70; DOWN on 30 would give -20,
            // which is not positive, so the box is reset to one lot, 50.
            if (Convert.ToString(param) == LS.UP)
            {
                qty += Lotsize;
            }
            else if (Convert.ToString(param) == LS.DOWN)
            {
                qty -= Lotsize;
                if (!(qty > 0))
                {
                    qty = Lotsize;
                }
            }
            Auction_window.txtQty.Text = Convert.ToString(qty);

        }
        private Auction_Pending_Model PopulateModel(AuctionOrderModel objAuctionOrderRequestModel)
        {
            // Builds one grid row from an order record; the derived columns follow the same rules
            // as RiskRefreshOnGrid so a freshly built row and a refreshed row agree.
            Auction_Pending_Model newItem = new Auction_Pending_Model();
            newItem.ScripId = objAuctionOrderRequestModel.ScripId_ca;
            newItem.ScripCode_l = Convert.ToString(objAuctionOrderRequestModel.ScripCode_l);
            newItem.OfferQuantity = objAuctionOrderRequestModel.OfferQty_l;
            newItem.OrderKey = objAuctionOrderRequestModel.OrderKey_l;
            newItem.ExecQty_l = objAuctionOrderRequestModel.ExecQty_l;
            newItem.Filler_s = objAuctionOrderRequestModel.Filler_ca;
            // Offer rates are stored scaled by 100, e.g. 10550 is shown as "105.50" while Rate_l
            // keeps 10550 for the calculations below.
            newItem.Rate = string.Format("{0:F}", Convert.ToDecimal(objAuctionOrderRequestModel.OfferRate_l / Math.Pow(10, 2)));
            newItem.Rate_l = objAuctionOrderRequestModel.OfferRate_l;
            // Deviation is computed here before the cut-off and LTP lookups because it depends
            // only on the offer rate and the closing rate in the auction master.
            newItem.Deviation = string.Format("{0:F}", CalculateDeviation(newItem.Rate_l, objAuctionOrderRequestModel.ScripCode_l));
            newItem.DeviationInDouble = CalculateDeviation(newItem.Rate_l, objAuctionOrderRequestModel.ScripCode_l);


            if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDictAuction != null && BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDictAuction.ContainsKey(objAuctionOrderRequestModel.ScripCode_l))
            {
                newItem.CutOff = string.Format("{0:F}", Convert.ToDecimal(BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDictAuction[objAuctionOrderRequestModel.ScripCode_l].DetBestCutOffRates_sa[0].CutOffRate_l / Math.Pow(10, 2)));
                newItem.CutOffRate = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDictAuction[objAuctionOrderRequestModel.ScripCode_l].DetBestCutOffRates_sa[0].CutOffRate_l / Math.Pow(10, 2);
            }
            else
            {
                newItem.CutOff = LS.E_NOT_AVAILABLE;
                newItem.CutOffRate = 0;
            }

            // Same LTP rules as the refresh: default or empty broadcast values blank the LTP and
            // zero the price; LS.I_Show blanks only the display text.
            if (CommonFunctions.GetLTPBCast(objAuctionOrderRequestModel.ScripCode_l) != LS.MW_LTP_DEFAULT && !string.IsNullOrEmpty(CommonFunctions.GetLTPBCast(objAuctionOrderRequestModel.ScripCode_l)))
            {
                if (LS.I_Show == CommonFunctions.GetLTPBCast(objAuctionOrderRequestModel.ScripCode_l))
                {
                    newItem.LTP = string.Empty;
                }
                else { newItem.LTP = CommonFunctions.GetLTPBCast(objAuctionOrderRequestModel.ScripCode_l); }

                if (BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.ContainsKey(objAuctionOrderRequestModel.ScripCode_l))
                    newItem.LastTradedPrice = BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict[objAuctionOrderRequestModel.ScripCode_l].LastTradeRate_l / Math.Pow(10, 2);
            }
            else
            {
                newItem.LTP = string.Empty;
                newItem.LastTradedPrice = 0;
            }
            // A zero premium leaves both premium and spread blank, so the spread is shown only
            // when the premium is non-zero.
            if (CalculatePercentagePremium(newItem.Rate_l, newItem.LastTradedPrice) != 0)
            {
                newItem.PercentagePremium = string.Format("{0:F}", CalculatePercentagePremium(newItem.Rate_l, newItem.LastTradedPrice));
                newItem.percentagePremiumInDouble = CalculatePercentagePremium(newItem.Rate_l, newItem.LastTradedPrice);

                newItem.PercentageOfferSpread = string.Format("{0:F}", CalculateOfferSpread(newItem.CutOffRate, newItem.Rate_l, newItem.LastTradedPrice));
                newItem.PercentOfferSpreadInDouble = CalculateOfferSpread(newItem.CutOffRate, newItem.Rate_l, newItem.LastTradedPrice);
            }
            else
            {
                newItem.PercentagePremium = string.Empty;
                newItem.percentagePremiumInDouble = 0;
                newItem.PercentageOfferSpread = string.Empty;
                newItem.PercentOfferSpreadInDouble = 0;
            }

            newItem.Client = objAuctionOrderRequestModel.ClientId_ca;
            // Time comes from the order's Time field through Convert.ToDateTime, which uses the
            // current culture for strings.
            newItem.Time = Convert.ToDateTime(objAuctionOrderRequestModel.Time);
            newItem.Id = Convert.ToString(objAuctionOrderRequestModel.OfferId_l);
            // Without an LTP the risk category is LS.E_NOT_AVAILABLE and the Risk letter is left
            // at its default.
            if (string.IsNullOrEmpty(newItem.LTP))
            {
                newItem.RiskCategoryLevel = LS.E_NOT_AVAILABLE;
            }
            else
            {
                char riskValue = 'X';
                newItem.RiskCategoryLevel = Evaluaterisk(newItem.PercentagePremium, newItem.PercentageOfferSpread, out riskValue);
                newItem.Risk = riskValue;
            }
            return newItem;
        }

        /// <summary>
        /// Calculates the percentage premium.
        /// </summary>
        /// <param name="OfferRate">The offered rate * 100</param>
        /// <param name="EquityLtp">The ltp</param>
        /// <returns>returns the percentage premium </returns>
        public double CalculatePercentagePremium(int OfferRate, double EquityLtp)
        {
            // OfferRate is in hundredths and the LTP in units, so the LTP is scaled first: rate
            // 10500 with LTP 100.00 gives (10500 - 10000) / 10000 * 100 = 5; zero on either side
            // returns 0.
            if (EquityLtp != 0 && OfferRate != 0)
            {
                EquityLtp *= 100;
                return ((OfferRate - EquityLtp) / EquityLtp) * 100;
            }
            else
            {
                return 0;
            }
        }

        public double CalculateDeviation(int OfferRate, int ScripCode)
        {
            // OfferRate and ClosingRate_l share the same scale, so the ratio is unitless: 10500
            // against a close of 10000 gives 105 - 100 = 5; a zero rate, unknown scrip or zero
            // close returns 0.
            if (OfferRate != 0 && MainWindowVM.AuctionMaster.ContainsKey(ScripCode))
            {
                if (MainWindowVM.AuctionMaster[ScripCode].ClosingRate_l != 0)
                {
                    return (OfferRate / (double)MainWindowVM.AuctionMaster[ScripCode].ClosingRate_l) * 100 - 100;
                }
                else
                {
                    return 0;
                }
            }
            else
            {
                return 0;
            }
        }

        public double CalculateOfferSpread(double CutOffRate, int OfferRate, double Ltp)
        {
            // Cut-off and LTP are scaled to hundredths to match OfferRate: cut-off 102.00, offer
            // 10500 and LTP 100.00 give (10200 - 10500) / 10000 * 100 = -3; any zero input returns
            // 0.
            CutOffRate *= 100;
            Ltp *= 100;
            if (Ltp != 0 && OfferRate != 0 && CutOffRate != 0)
            {
                return ((CutOffRate - OfferRate) / Ltp) * 100;
            }
            else
            {
                return 0;
            }
        }

        /// <summary>
        /// Focus to first and last data grid cell.
        /// </summary>
        /// <param name="param"></param>
        private void OnFocusTopandBottom(object param)
        {
            if (Auction_window == null)
                Auction_window = Application.Current.Windows.OfType<View.Auction.AuctionPending>().FirstOrDefault();//TKT4256

            // The parameter is passed as a string to HomeEndSelection on the grid; the window is
            // fetched first because the cached reference may still be null.
            if (!string.IsNullOrEmpty(param.ToString()))
            {
                CommonFrontEnd.Common.CommonFunctions.HomeEndSelection(Auction_window.dgData, param.ToString());
            }
        }
        internal void btnChange_OnClickofBroadCast(BroadcastReceiver.ScripDetails ScripObj)
        {
            // Patches every row for the broadcast scrip with the new LTP, premium and spread; the
            // LTP text is the plain double ToString (100.5 stays "100.5"), and deviation and risk
            // are not recomputed here.
            AuctionPendingCollection.Where(r => r.ScripCode_l == Convert.ToString(ScripObj.ScripCode_l)).ToList().ForEach(AuctionModel =>
            {
                AuctionModel.LTP = (ScripObj.LastTradeRate_l / Math.Pow(10, 2)).ToString();
                AuctionModel.LastTradedPrice = ScripObj.LastTradeRate_l / Math.Pow(10, 2);
                AuctionModel.PercentagePremium = string.Format("{0:F}", CalculatePercentagePremium(AuctionModel.Rate_l, AuctionModel.LastTradedPrice));
                AuctionModel.percentagePremiumInDouble = CalculatePercentagePremium(AuctionModel.Rate_l, AuctionModel.LastTradedPrice);
                AuctionModel.PercentageOfferSpread = string.Format("{0:F}", CalculateOfferSpread(AuctionModel.CutOffRate, AuctionModel.Rate_l, AuctionModel.LastTradedPrice));
                AuctionModel.PercentOfferSpreadInDouble = CalculateOfferSpread(AuctionModel.CutOffRate, AuctionModel.Rate_l, AuctionModel.LastTradedPrice);
            });
        }

        /// <summary>
        /// Update AuctionPendingLoad with AuctionOrderMemory based on the order status received
        /// </summary>
        /// <param name="objAuctionOrderResponse"></param>
        /// <param name="InternalOrderStatus"></param>
        private void objPendingIOE_AuOrderResponseReceived(object objAuctionOrderResponse, string InternalOrderStatus)
        {
            try
            {
                // Single entry point for order replies; the status string selects one of three
                // branches (order exists, trade, deleted), and the finally block refreshes the
                // record count in the title whatever happened.
                if (!string.IsNullOrEmpty(InternalOrderStatus) && InternalOrderStatus == Enumerations.OrderExecutionStatus.AuctionExists.ToString())
                {

                    if (objAuctionOrderResponse != null)
                    {
                        // The payload is matched by its runtime type name against LS constants
                        // before the as cast, so only exact AuctionOrderModel instances are
                        // handled here.
                        if (objAuctionOrderResponse.GetType().Name == LS.CONST_AuctionOrderModel)
                        {
                            AuctionOrderModel objAuctionOrderRequestModel = new Model.Auction.AuctionOrderModel();
                            objAuctionOrderRequestModel = objAuctionOrderResponse as AuctionOrderModel;

                            Auction_Pending_Model AddAuctionPendingModel = new Auction_Pending_Model();
                            // Reply text is shown only for requests sent from this screen; replies
                            // from other screens clear the reply line.
                            txtReply = objAuctionOrderRequestModel.ScreenId == (int)Enumerations.ScreenId.AuctionPending ? objAuctionOrderRequestModel.ReplyText_ca : string.Empty;

                            // A non-zero reply code leaves the grid unchanged; on success the
                            // selection is cleared before the row is rebuilt, which also empties
                            // the edit fields through the SelectedRow setter.
                            if (objAuctionOrderRequestModel.ReplyCode_s == 0)
                            {//TCK4 FIX
                                if (SelectedRow != null)
                                {
                                    SelectedRow = null;//TCK6 FIX
                                }
                                AddAuctionPendingModel = PopulateModel(objAuctionOrderRequestModel);

                                // A row with the same OrderKey is replaced in place (e.g. after a
                                // modify); otherwise the new row is added and FilterData then
                                // rebuilds the whole collection from the order memory with the
                                // current filters.
                                if (AuctionPendingCollection.Any(p => p.OrderKey == objAuctionOrderRequestModel.OrderKey_l))
                                {
                                    int itemIndex = AuctionPendingCollection.IndexOf(AuctionPendingCollection.Where(p => p.OrderKey == objAuctionOrderRequestModel.OrderKey_l).FirstOrDefault());
                                    if (itemIndex != -1)
                                    {
                                        AuctionPendingCollection[itemIndex] = AddAuctionPendingModel;
                                    }

                                }
                                else
                                {
                                    AuctionPendingCollection?.Add(AddAuctionPendingModel);
                                    FilterData();
                                    if (!AuctionPendingCollection.Any(p => p.ScripCode_l == AddAuctionPendingModel.ScripCode_l))
                                    {
                                        AuctionDetVM.AuctionMemberQueryBF(objAuctionOrderRequestModel.ScripCode_l);
                                    }

                                }
                            }//TCK4 FIX
                        }
                    }
                }


                else if (!string.IsNullOrEmpty(InternalOrderStatus) && InternalOrderStatus == Enumerations.OrderExecutionStatus.AuctionTrade.ToString())
                {

                    if (objAuctionOrderResponse != null)
                    {
                        // A trade reply updates only the executed quantity of the row whose
                        // OrderKey matches the trade key; an empty quantity sets it to 0 and an
                        // unknown key changes nothing.
                        if (objAuctionOrderResponse.GetType().Name == LS.CONST_AuctionTradeModel)
                        {
                            Auction_Trade_Model objAuctionTradeModel = objAuctionOrderResponse as Model.Auction.Auction_Trade_Model;
                            int FindOrderKey;
                            FindOrderKey = AuctionPendingCollection.IndexOf(AuctionPendingCollection.Where(p => p.OrderKey == objAuctionTradeModel.Key).FirstOrDefault());
                            if (FindOrderKey != -1)
                            {
                                if (!string.IsNullOrEmpty(objAuctionTradeModel.ExeQty))
                                    AuctionPendingCollection[FindOrderKey].ExecQty_l = Convert.ToInt64(objAuctionTradeModel.ExeQty);
                                else
                                    AuctionPendingCollection[FindOrderKey].ExecQty_l = 0;
                            }
                        }
                    }

                }
                //TCK0 ADD SUPPORT FOR AUCTION MODIFY REPLY.
                else if (!string.IsNullOrEmpty(InternalOrderStatus) && InternalOrderStatus == Enumerations.OrderExecutionStatus.AuctionDeleted.ToString())
                {
                    if (objAuctionOrderResponse != null)
                    {
                        if (objAuctionOrderResponse.GetType().Name == LS.CONST_AuctionOrderModel)
                        {
                            AuctionOrderModel objAuctionOrderRequestModel = new Model.Auction.AuctionOrderModel();
                            objAuctionOrderRequestModel = objAuctionOrderResponse as AuctionOrderModel;

                            // Delete replies are processed only when they came from this screen.
                            if (objAuctionOrderRequestModel.ScreenId == (int)Enumerations.ScreenId.AuctionPending)
                            {
                                txtReply = objAuctionOrderRequestModel.ReplyText_ca;

                                if (objAuctionOrderRequestModel.ReplyCode_s == 0)
                                {
                                    // On success the counter feeds the mass-delete message when
                                    // more than one row was sent, e.g. "3 selected, 2 removed";
                                    // the row is then removed by its OrderKey.
                                    OfferRemoveCount++;
                                    if(SelectedValueCount>1)
                                    {
                                        txtReply = string.Format(LS.ReplyMassDeleteOrder, SelectedValueCount, OfferRemoveCount);
                                    }
                                    if (SelectedRow != null)
                                    {
                                        SelectedRow = null;//TCK5 FIX
                                    }
                                    objAuctionOrderRelease(objAuctionOrderRequestModel);
                                }
                                else
                                {
                                    // On failure the exchange reply is stored on the matching
                                    // row's Reply field so it shows next to the offer.
                                    int itemIndex = AuctionPendingCollection.IndexOf(AuctionPendingCollection.Where(p => p.OrderKey == objAuctionOrderRequestModel.OrderKey_l).FirstOrDefault());
                                    if (itemIndex != -1)
                                    {
                                        AuctionPendingCollection[itemIndex].Reply = objAuctionOrderRequestModel.ReplyText_ca;
                                    }
                                }
                            }
                        }
                    }
                }
                //TCK0 ADD SUPPORT FOR AUCTION MODIFY REPLY.
                
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                // The header must contain ':' because the record text is inserted before it; e.g.
                // 4 rows insert " {LS.Records} 4)" at that position.
                titleAuctionPending = CommonFunctions.Prepare_Auction_Window_Headers(LS.NSEMW3_Display);
                int Index = titleAuctionPending.IndexOf(':');
                titleAuctionPending = titleAuctionPending.Insert(Index, " " + LS.Records + " " + AuctionPendingCollection.Count.ToString() + ")");

            }
        }

        public void UpdateSelectivePendingMemory(BroadcastReceiver.AUCTIONMPBDETNFCAST obj)
        {
            // Applies a cut-off broadcast to every row of the instrument: the cut-off is rescaled
            // from hundredths, and when the spread test is non-zero both spread fields and the
            // risk class are recomputed from the stored premium, otherwise the spread is blanked.
            if (obj != null)
            {
                (from Auction_Pending_Model in AuctionPendingCollection where Auction_Pending_Model.ScripCode_l == Convert.ToString(obj.InstrumentCode_l) select Auction_Pending_Model).ToList().ForEach(Auction_Pending_Model =>
                {
                    Auction_Pending_Model.CutOffRate = obj.DetBestCutOffRates_sa[0].CutOffRate_l / Math.Pow(10, 2);
                    Auction_Pending_Model.CutOff = string.Format("{0:F}", (obj.DetBestCutOffRates_sa[0].CutOffRate_l / Math.Pow(10, 2)));

                    if (CalculateOfferSpread(obj.DetBestCutOffRates_sa[0].CutOffRate_l, Auction_Pending_Model.Rate_l, Auction_Pending_Model.LastTradedPrice) != 0)
                    {
                        Auction_Pending_Model.PercentageOfferSpread = string.Format("{0:F}", CalculateOfferSpread(Auction_Pending_Model.CutOffRate, Auction_Pending_Model.Rate_l, Auction_Pending_Model.LastTradedPrice));
                        Auction_Pending_Model.PercentOfferSpreadInDouble = CalculateOfferSpread(Auction_Pending_Model.CutOffRate, Auction_Pending_Model.Rate_l, Auction_Pending_Model.LastTradedPrice);

                        char riskValue = 'X';
                        Auction_Pending_Model.RiskCategoryLevel = Evaluaterisk(Auction_Pending_Model.PercentagePremium, Auction_Pending_Model.PercentageOfferSpread, out riskValue);
                        Auction_Pending_Model.Risk = riskValue;
                    }
                    else
                    {
                        Auction_Pending_Model.PercentageOfferSpread = string.Empty;
                        Auction_Pending_Model.PercentOfferSpreadInDouble = 0;
                    }
                });
            }
        }
        private void objAuctionOrderRelease(AuctionOrderModel objAuOrderModel)
        {
            // Removes the first row whose OrderKey matches the released order; an empty collection
            // or unknown key leaves the grid as it is.
            if (AuctionPendingCollection != null && AuctionPendingCollection.Count > 0)
            {
                if (AuctionPendingCollection.Any(p => p.OrderKey == objAuOrderModel.OrderKey_l))
                {
                    int itemIndex = AuctionPendingCollection.IndexOf(AuctionPendingCollection.Where(p => p.OrderKey == objAuOrderModel.OrderKey_l).FirstOrDefault());
                    if (itemIndex != -1)
                    {
                        AuctionPendingCollection.RemoveAt(itemIndex);
                    }

                }
            }
        }

        private void OnScripCodeFilterChange(object param)
        {
            // Rebuilds first, then optionally moves focus, so the grid already holds the filtered
            // rows when it receives focus.
            FilterData();
            if (param != null)
            {
                if (param.ToString() == LS.FocusOnGrid)
                {
                    if (Auction_window != null)
                    {
                        Auction_window.dgData.Focus();
                    }
                }
            }
        }

        /// <summary>
        /// Rebuilds the pending collection from the order memory using the current filters.
        /// </summary>
        public void FilterData()
        {
            try
            {
                // AuctionVMFilteredCollection replaces the collection with a new empty one as a
                // side effect, so every row below is rebuilt fresh through PopulateModel and old
                // row objects are dropped.
                IEnumerable<AuctionOrderModel> FilteredCollection = AuctionVMFilteredCollection();

                foreach (var item in FilteredCollection.Where(p => p.InternalOrderStatus == Enumerations.OrderExecutionStatus.AuctionExists.ToString()).ToList())
                {
                    Auction_Pending_Model newItem = new Auction_Pending_Model();
                    newItem = PopulateModel(item);
                    AuctionPendingCollection.Add(newItem);
                }
                // The record count is recomputed from the rebuilt collection and inserted before
                // the first ':' of the header, and the reply line is cleared.
                titleAuctionPending = CommonFunctions.Prepare_Auction_Window_Headers(LS.NSEMW3_Display);
                int Index = titleAuctionPending.IndexOf(':');
                titleAuctionPending = titleAuctionPending.Insert(Index, " " + LS.Records + " " + AuctionPendingCollection.Count.ToString() + ")");

                txtReply = string.Empty;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        private IEnumerable<AuctionOrderModel> AuctionVMFilteredCollection()
        {
            // The numeric test uses int.TryParse, so text such as " 42" counts as numeric while a
            // number too large for int is matched as a scrip id instead.
            bool isNumeric = IsNumeric(ScripCodeFilterTxt);
            AuctionPendingCollection = new ObservableCollection<Auction_Pending_Model>();
            // Only orders whose internal status is AuctionExists are kept before the text filters
            // are applied.
            IEnumerable<AuctionOrderModel> FilteredCollection = MainWindowVM.AuctionOrderMemory == null ? null :
                from AuctionOrderModel in MainWindowVM.AuctionOrderMemory.Values
                where AuctionOrderModel.InternalOrderStatus == Enumerations.OrderExecutionStatus.AuctionExists.ToString()
                select AuctionOrderModel;

            if (isNumeric)
            {
                long insCode = 0;
                // Converting through long drops leading zeros, so a filter of "0050" matches scrip
                // codes starting with "50"; the client filter is applied the same way as in
                // CheckScripId.
                insCode = Convert.ToInt64(ScripCodeFilterTxt);
                if (FilteredCollection != null)
                    FilteredCollection = FilteredCollection.Where(p =>
                ((!string.IsNullOrEmpty(ClientIDFilterTxt)) ? p.ClientId_ca.Trim().ToUpper().StartsWith(ClientIDFilterTxt.Trim().ToUpper()) : true) &&
                ((!string.IsNullOrEmpty(ScripCodeFilterTxt)) ? p.ScripCode_l.ToString().Trim().ToUpper().StartsWith(insCode.ToString().Trim().ToUpper()) : true)).ToList();
            }


            else
            {
                // Non-numeric filters, including null or empty, go through CheckScripId; with both
                // filters empty every pending order passes.
                if (FilteredCollection != null)
                    FilteredCollection = FilteredCollection.Where(CheckScripId).ToList();//IOE9 FIX
            }
            return FilteredCollection;
        }
        private bool CheckScripId(AuctionOrderModel obj)
        {
            // Both tests are trimmed, case-insensitive prefix matches, e.g. filter "rel" matches
            // scrip id "RELIANCE"; an empty filter disables its test.
            return (((!string.IsNullOrEmpty(ClientIDFilterTxt)) ? obj.ClientId_ca.Trim().ToUpper().StartsWith(ClientIDFilterTxt.Trim().ToUpper()) : true) &&
                    ((!string.IsNullOrEmpty(ScripCodeFilterTxt)) ? obj.ScripId_ca.ToString().Trim().ToUpper().StartsWith(ScripCodeFilterTxt.Trim().ToUpper()) : true));//IOE9 FIX
        }

        private bool IsNumeric(string input)
        {
            int result = 0;
            bool returnValue = int.TryParse(input, out result);
            return returnValue;
        }

        public void UpdateFields()
        {
            // Copies the selected row into the edit fields and clears the reply; with no row
            // selected nothing changes.
            if (SelectedRow != null)
            {
                txtScripId = SelectedRow.ScripId;
                txtQty = Convert.ToString(SelectedRow.OfferQuantity);
                txtRate = Convert.ToString(SelectedRow.Rate);
                txtShortClientId = SelectedRow.Client;
                txtReply = string.Empty;
            }
        }

        private void ClearFields()
        {
            txtScripId = string.Empty;
            txtQty = string.Empty;
            txtRate = string.Empty;
            txtShortClientId = string.Empty;
        }

        private void ClearSelectedValues()
        {
            SelectedValue.Clear();
        }

        void OnSelectionChanged(object param)
        {
            // Exactly one selected row becomes SelectedRow; any other count clears the edit fields
            // but leaves SelectedRow as it was.
            if (SelectedValue.Count == 1)
            {
                SelectedRow = SelectedValue[0];
            }
            else
            {
                ClearFields();
            }
        }

        private void OnModifyButtonClick()
        {
            // A modify needs both a SelectedRow and exactly one selected item; multi-selection
            // clears the grid selection with a hint, and no selection shows a hint.
            if (SelectedRow != null && SelectedValue.Count == 1)
            {
                try
                {
                    AuctionOrderRequestProcessor objOrderRqProcessor = new AuctionOrderRequestProcessor(new ModifyAuctionOrder());
                    string orderKey = SelectedRow.OrderKey;
                    AuctionOrderModel objOrderRequestModel = new AuctionOrderModel();
                    string rate = txtRate?.TrimStart().TrimEnd();
                    string qty = txtQty?.TrimStart().TrimEnd();
                    // The client text is trimmed and upper-cased, then mapped to the complete
                    // client id when it matches a short or complete id in client profiling;
                    // otherwise the typed value is used as is.
                    string clientId = !string.IsNullOrEmpty(txtShortClientId) ? txtShortClientId.TrimStart().TrimEnd().ToUpper() : txtShortClientId;
                    if (!string.IsNullOrEmpty(clientId))
                    {
                        if (ClientProfilingVM.GetInstance.ObjClientCollection.Any(p => p.ShortClientId == clientId) || ClientProfilingVM.GetInstance.ObjClientCollection.Any(p => p.CompleteClientId == clientId))
                            clientId = ClientProfilingVM.GetInstance.ObjClientCollection.Where(p => p.ShortClientId == clientId || p.CompleteClientId == clientId).FirstOrDefault().CompleteClientId;
                        else
                            clientId = txtShortClientId.TrimStart().TrimEnd().ToUpper();
                    }

                    _ReplyMessage = string.Empty;
                    // Quantity, rate and client are validated in that order and the first failure
                    // is shown on the reply line and ends the modify.
                    Common.Validations.ValidateQuantity1(SelectedRow.ScripCode_l, qty, ref _ReplyMessage, ref _ReplyMessageCode);
                    if (_ReplyMessage != string.Empty)
                    {
                        txtReply = _ReplyMessage;
                        return;
                    }
                    Common.Validations.ValidateAuctionPrice1(SelectedRow.ScripCode_l, rate, ref _ReplyMessage, ref _ReplyMessageCode, 'R');
                    if (_ReplyMessage != string.Empty)
                    {
                        txtReply = _ReplyMessage;
                        return;
                    }
                    Common.Validations.ValidateClientID1(clientId, ref _ReplyMessage, ref _ReplyMessageCode);
                    if (_ReplyMessage != string.Empty)
                    {
                        txtReply = _ReplyMessage;
                        return;
                    }

                    // The request copies identity fields from the selected row and from the order
                    // memory entry for the same OrderKey, and tags the screen so the reply handler
                    // shows its text here.
                    objOrderRequestModel.ScripCode_l = Convert.ToInt32(SelectedRow.ScripCode_l);
                    objOrderRequestModel.ScripId_ca = SelectedRow.ScripId;
                    objOrderRequestModel.OrderKey_l = orderKey;
                    objOrderRequestModel.ScreenId = (int)Enumerations.ScreenId.AuctionPending;
                    objOrderRequestModel.MessageTag = MainWindowVM.AuctionOrderMemory[orderKey].MessageTag;
                    objOrderRequestModel.OfferQty_l = Convert.ToInt32(qty);
                    // The typed rate is scaled by 100 to match Rate_l, e.g. "105.50" becomes
                    // 10550.
                    double offerRate = Convert.ToDouble(rate) * 100;
                    objOrderRequestModel.OfferRate_l = Convert.ToInt32(offerRate);
                    objOrderRequestModel.OfferId_l = MainWindowVM.AuctionOrderMemory[SelectedRow.OrderKey].OfferId_l;
                    objOrderRequestModel.NoticeNo_ca = UtilityAuctionDetails.GetInstance.AuctionNoticeNo;
                    if (string.IsNullOrEmpty(MainWindowVM.AuctionOrderMemory[orderKey].DelvType_ca))
                        objOrderRequestModel.DelvType_ca = LS.E_NOT_AVAILABLE;
                    else
                        objOrderRequestModel.DelvType_ca = MainWindowVM.AuctionOrderMemory[orderKey].DelvType_ca;
                    objOrderRequestModel.ScripName_ca = MainWindowVM.AuctionOrderMemory[orderKey].ScripName_ca;
                    objOrderRequestModel.ClientId_ca = clientId;

                    _ReplyMessage = string.Empty;
                    // Entitlement failure stops the modify with its message on the reply line.
                    bool isEntitled = Common.Validations.TraderEntitlementValidations(objOrderRequestModel, ref _ReplyMessage, ConstantMessages.AuctionPending);
                    if (!isEntitled)
                    {
                        txtReply = _ReplyMessage;
                        return;
                    }
                    // A failed setting check with the warning code asks the user to confirm and
                    // continues on Yes; any other failure shows an error box and stops.
                    bool isValidSetting = Common.Validations.OrderSettingValidationForShortClient_Auction(objOrderRequestModel, ref _ReplyMessage, ref _ReplyMessageCode);
                    if (!isValidSetting)
                    {
                        if (_ReplyMessageCode == LS.ReplyCodeWarning)
                        {
                            _ReplyMessage += LS.DoYouWantToContinue;
                            MessageBoxResult result = MessageBox.Show(_ReplyMessage, LS.CONFIRMATION_MESSAGEBOX, MessageBoxButton.YesNo, MessageBoxImage.Question);
                            if (MessageBoxResult.No == result)
                            {
                                return;
                            }
                        }
                        else
                        {
                            MessageBox.Show(_ReplyMessage, LS.ERROR_MESSAGEBOX, MessageBoxButton.OK, MessageBoxImage.Error);
                            return;
                        }
                    }
                    // The processor was created with the modify strategy; the outcome returns
                    // through the reply event handled by objPendingIOE_AuOrderResponseReceived.
                    objOrderRqProcessor.ProcessRequest(objOrderRequestModel);
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex);
                }
            }
            else if (SelectedValue != null && SelectedValue.Count > 1)
            {
                ClearSelectedValues();
                DataGrid objGrid = Application.Current.Windows.OfType<View.Auction.AuctionPending>().FirstOrDefault().dgData;
                objGrid.UnselectAllCells();
                txtReply = LS.E_MULTIPLE_SELECTION_FOR_CHANGE_KEY_OPERATION;
            }
            else
            {
                txtReply = LS.E_NO_SELECTED_VALUE_FOR_DELETE_KEY_OPERATION;
            }
        }

        void OnRemoveButtonClick()
        {
            // The success counter restarts for each remove run so the mass-delete message counts
            // only this batch.
            OfferRemoveCount = 0;
            if (SelectedValue.Count > 0)
            {
                indexNo = 0;
                AuctionPendingOfferQueue?.Clear();
                AuctionOrderRequestProcessor objOrderRqProcessor = new AuctionOrderRequestProcessor(new DeleteAuctionOrder());
                // The batch size is recorded before queuing so the reply handler can report, for
                // example, 2 of 3 removed.
                SelectedValueCount = SelectedValue.Count;
                foreach (Auction_Pending_Model item in SelectedValue)
                {
                    AuctionOrderModel objOrderRequestModel = new AuctionOrderModel();
                    // Rows whose OrderKey is missing from the order memory are not queued; the
                    // reply line names that offer id, and a later missing row overwrites an
                    // earlier message.
                    MainWindowVM.AuctionOrderMemory.TryGetValue(item.OrderKey, out objOrderRequestModel);
                    if (objOrderRequestModel != null)
                    {
                        objOrderRequestModel.ScripCode_l = Convert.ToInt32(item.ScripCode_l);
                        objOrderRequestModel.MessageTag = MainWindowVM.AuctionOrderMemory[item.OrderKey].MessageTag;
                        objOrderRequestModel.OfferId_l = MainWindowVM.AuctionOrderMemory[item.OrderKey].OfferId_l;
                        objOrderRequestModel.NoticeNo_ca = UtilityAuctionDetails.GetInstance.AuctionNoticeNo;
                        objOrderRequestModel.IsAuctionBatchOrder = false;
                        objOrderRequestModel.ScreenId = (int)Enumerations.ScreenId.AuctionPending;

                        AuctionPendingOfferQueue.Add(objOrderRequestModel);
                        
                    }
                    else
                        txtReply = LS.CMAuctionPyndingOrderNotFound + item.Id + LS.PressFillterKey;
                }
                // Only the first queued request is sent from here; the queue holds the remaining
                // requests.
                if(AuctionPendingOfferQueue.Count>0)
                {
                    objOrderRqProcessor.ProcessRequest((AuctionOrderModel)AuctionPendingOfferQueue[0]);
                }
            }
            else
            {
                txtReply = LS.E_NO_SELECTED_VALUE_FOR_DELETE_KEY_OPERATION;
                return;
            }
        }
        void OnSelectedRowButtonClick()
        {
            if (SelectedRow != null)
            {
                // The selected scrip code is stored in the static AuctionScripCode before the
                // best-five call, which is then made with the same code converted to int.
                UtilityAuctionDetails.AuctionScripCode = SelectedRow.ScripCode_l;
                if (!string.IsNullOrEmpty(UtilityAuctionDetails.AuctionScripCode))
                {
                    View.Auction.AuctionPending objAuctionPending = Application.Current.Windows.OfType<View.Auction.AuctionPending>().FirstOrDefault();
                    if (objAuctionPending != null)
                    {
                        CommonFunctions.RemoveFromWindowsDict(objAuctionPending?.Name);
                        CommonFunctions.AddInWindowsDict(objAuctionPending);
                    }
                    CommonFunctions.CallAuctionBestFiveUsingScripCode(Convert.ToInt32(UtilityAuctionDetails.AuctionScripCode));
                }
            }
        }
        private bool OnOfferEntryButtonClick()
        {
            // Returns false and shows a hint when nothing is selected; otherwise clears the reply
            // and returns true.
            if (SelectedValue.Count <= 0)
            {
                txtReply = LS.E_NO_SELECTED_VALUE_FOR_CHANGE_KEY_OPERATION;
                return false;
            }
            txtReply = string.Empty;
            return true;
        }

        /// <summary>
        /// This method is to Open the column profiling Window
        /// </summary>
        private void Open_columnprofile_window()
        {
            // An open profile window is reused and only re-owned and shown; otherwise a new
            // non-resizable one is created; both paths select the same combo entry and mark the
            // auction pending screen as the target.
            ProfileSettings popupwindow = Application.Current.Windows.OfType<ProfileSettings>().FirstOrDefault();
            //TCK3 ADD DETAILED CONTEXT MENU IN AUCTION
            if (popupwindow != null)
            {
                popupwindow.Owner = Application.Current.MainWindow;
                popupwindow.Focus();
                popupwindow.cmbColumns.SelectedIndex = 5;
                popupwindow.Show();

                ColumnProfilingVM.SelectedWindow = LS.SEMW3_Auction_Pending;

            }
            else
            {
                popupwindow = new ProfileSettings();
                popupwindow.ResizeMode = ResizeMode.NoResize;
                popupwindow.Owner = Application.Current.MainWindow;
                popupwindow.Activate();
                popupwindow.cmbColumns.SelectedIndex = 5;
                popupwindow.Show();
                object tp=popupwindow.settingstabprofile.Content;
                ColumnProfilingVM.SelectedWindow = LS.SEMW3_Auction_Pending;
            }
            //TCK3 ADD DETAILED CONTEXT MENU IN AUCTION
            CommonFunctions.RemoveFromWindowsDict(popupwindow?.Name);
            // The profile window is re-registered in the shared window dictionary under its name
            // after it is shown.
            CommonFunctions.AddInWindowsDict(popupwindow);
        }
        #endregion

        #region Public Constructor
        public AuctionPendingVM()
        {
            // Every pending order is replayed through the reply handler before the event
            // subscription: the first one is added and triggers a full rebuild from memory, and
            // later ones then find their OrderKey and replace their rows.
            foreach (AuctionOrderModel objOrderModel in MainWindowVM.AuctionOrderMemory.Values.ToList())
            {
                if (objOrderModel.InternalOrderStatus == Enumerations.OrderExecutionStatus.AuctionExists.ToString())
                    objPendingIOE_AuOrderResponseReceived(objOrderModel, Enumerations.OrderExecutionStatus.AuctionExists.ToString());
            }
            LtpCutOofValues = new Dictionary<int, string>();

            Auction_window = Application.Current.Windows.OfType<View.Auction.AuctionPending>().FirstOrDefault();


            // Subscribing in the constructor means each constructed instance receives replies;
            // GetInstance constructs at most one, but direct construction adds another subscriber.
            AuctionOrderBaseProcessor.AuctionOrderResponseReceived += new Action<object, string>(objPendingIOE_AuOrderResponseReceived);

            titleAuctionPending = CommonFunctions.Prepare_Auction_Window_Headers(LS.NSEMW3_Display);//TCH9 FIX

            if (Auction_window != null)
            {
                // Key handling and the initial column layout are applied only when the pending
                // window already exists at construction time, and only then is SetColumnProfiling
                // added to LoadColumnProfiling.
                CommonFunctions.SubscribeDatagridKeyEvents(Auction_window.dgData, Auction_window.txtScrip, Auction_window.txtQty, null, null, null);//TCH9 FIX
                SetColumnProfiling();
                LoadColumnProfiling += new Action(SetColumnProfiling);
            }
        }
        #endregion

        #region Private Properties
        public static AuctionPendingVM GetInstance
        {
            get
            {
                // Lazily creates the shared instance on first access.
                if (objAuctionPendingVM == null)
                {
                    objAuctionPendingVM = new AuctionPendingVM();
                }
                return objAuctionPendingVM;
            }
        }
        //TCK0 CLEARNING REPLY
        public Auction_Pending_Model SelectedRow
        {
            get { return _SelectedRow; }
            set
            {
                // A non-null row fills the edit fields and records the grid index; null empties
                // the fields, which is how successful replies clear the form.
                _SelectedRow = value;
                if (value != null)
                {
                    UpdateFields();
                    if (Auction_window != null)
                        dgIndex = Auction_window.dgData.SelectedIndex;
                }
                else
                {
                    ClearFields();
                }
                NotifyPropertyChanged("SelectedRow");
            }
        }
        private Auction_Pending_Model _SelectedRow = null;
        //TCK0 CLEARNING REPLY

        /// <summary>
        /// Holds list of Auction Pending Orders 
        /// </summary>
        public ObservableCollection<Auction_Pending_Model> AuctionPendingCollection
        {
            // Replaced wholesale by AuctionVMFilteredCollection on each filter, so bindings rely
            // on the change notification from this setter to pick up the new collection.
            get { return _AuctionPendingCollection; }
            set
            {
                _AuctionPendingCollection = value;
                this.NotifyPropertyChanged("AuctionPendingCollection");
            }
        }
        private ObservableCollection<Auction_Pending_Model> _AuctionPendingCollection = new ObservableCollection<Auction_Pending_Model>();

        private Dictionary<int, string> _LtpCutOofValues;
        public Dictionary<int, string> LtpCutOofValues
        {
            get { return _LtpCutOofValues; }
            set { _LtpCutOofValues = value; }
        }

        /// <summary>
        /// List of selected values from the grid.
        /// </summary>
        public ObservableCollection<Auction_Pending_Model> SelectedValue
        {
            get
            {
                // Bound to the grid's selected items; its count decides between single-row modify,
                // multi-row delete and selection hints.
                return _SelectedValue;
            }
            set
            {
                _SelectedValue = value;
                NotifyPropertyChanged("SelectedValue");
            }
        }
        private ObservableCollection<Auction_Pending_Model> _SelectedValue = new ObservableCollection<Auction_Pending_Model>();
        #endregion

        #region Profiling

        private ObservableCollection<string> addSubMenuProfile;
        public ObservableCollection<string> AddSubMenuProfile
        {
            get { return addSubMenuProfile; }
            set
            {
                addSubMenuProfile = value;
                NotifyPropertyChanged("AddSubMenuProfile");
            }
        }


        /// <summary>
        /// This method is call to Fetch the profile names and stores in  profilename collection
        /// </summary>
        public void SetColumnProfiling()
        {
            // Without a user default profile for this screen the original layout is loaded;
            // otherwise the named default is loaded.
            string NotDefaultProfileName = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(LS.SEMW3_Auction_Pending);
            if (NotDefaultProfileName.Equals(string.Empty) || string.IsNullOrEmpty(NotDefaultProfileName))
                SelectedProfileName(LS.P_Original);
            else
                SelectedProfileName(NotDefaultProfileName);
        }
        //TCK2 ADD SUPPORT TO COLUMN PROFILE CONTEX MENU
        /// <summary>
        /// to load the created profile names 
        /// </summary>
        private void ColprofileSettings()
        {
            // The submenu list is created on first use and refilled from the stored profile names
            // on every open.
            if (AddSubMenuProfile == null)
                AddSubMenuProfile = new ObservableCollection<string>();
            AddSubMenuProfile.Clear();
            ObservableCollection<string> objprofile = (ObservableCollection<string>)CommonFrontEnd.Common.CommonFunctions.LoadColumnProfileForWindows(LS.SEMW3_Auction_Pending);

            foreach (string s in objprofile)
            {
                AddSubMenuProfile.Add(s);
            }
        }
        public static string SelectedProfilename;
        //TCK2 ADD SUPPORT TO COLUMN PROFILE CONTEX MENU
        /// <summary>
        /// This method is called to fecth the profile
        /// </summary>
        /// <param name="sender"></param>
        public void OnSubmenuSelection(object sender)
        {
            // The clicked menu item's header is the profile name; the columns are fetched into
            // memory and the layout is then applied through SelectedProfileName.
            RoutedEventArgs args = sender as RoutedEventArgs;
            SelectedProfilename = ((HeaderedItemsControl)args.OriginalSource).Header.ToString();
            ColumnProfilingVM.FetchColumnsFromMemory(SelectedProfilename, LS.SEMW3_Auction_Pending);

            ObservableCollection<CommonFrontEnd.Model.Profiling.ColumnProfilingModel> tmpColumnProfileCollection = new ObservableCollection<CommonFrontEnd.Model.Profiling.ColumnProfilingModel>();
            tmpColumnProfileCollection = ColumnProfilingVM.FetchedColumnsFromMemory;
            List<string> ColumnOrderLists = new List<string>();

            for (int i = 0; i < tmpColumnProfileCollection.Count; i++)
            {
                string ColumnFromProfile = (from ColumnProfileInDb in tmpColumnProfileCollection select ColumnProfileInDb.ColProfile).FirstOrDefault();
                if (SelectedProfilename == ColumnFromProfile)
                    ColumnOrderLists.Add(tmpColumnProfileCollection[i].ColumnName);
            }
            SelectedProfileName(SelectedProfilename);
        }
        /// <summary>
        /// This method is called to fetch the column information from the profiling database and rearrange the datagrid columns
        /// </summary>
        /// <param name="profileName"></param>
        private void SelectedProfileName(string profileName)//TCI1 FIX
        {
            try
            {
                // Both shared connections are opened before the profile query, and the finally
                // block closes them together with this class's own data access layers.
                CommonFrontEnd.SharedMemories.MasterSharedMemory.oDataAccessLayer.Connect(0);
                CommonFrontEnd.SharedMemories.MasterSharedMemory.oDataAccessLayer.OpenConnection(0);

                CommonFrontEnd.SharedMemories.MasterSharedMemory.oDataAccessLayer1.Connect(1);
                CommonFrontEnd.SharedMemories.MasterSharedMemory.oDataAccessLayer1.OpenConnection(1);

                DataGrid objGrid = null;
                objGrid = Application.Current.Windows.OfType<View.Auction.AuctionPending>().FirstOrDefault().dgData;


                // Profile choice: with a stored default, any non-original name loads that profile
                // and the original name loads the current profile; without a default, a
                // non-original name loads that profile and otherwise the original layout is used.
                bool isExists = CommonFunctions.CheckForDefaultProfile(LS.SEMW3_Auction_Pending);
                if (oDataAccessLayer1 == null)
                    oDataAccessLayer1 = new DataAccessLayer();//TCI1 FIX
                if (isExists)
                {
                    if (!profileName.Equals(LS.P_Original) && !string.IsNullOrEmpty(profileName))
                    {
                        ProfileNm = profileName;//AllExceptionsHandled
                        obSQLiteDataReader = SelectProfileName(ProfileNm);//(is defaultProfile Exists)
                    }
                    else
                    {
                        ProfileNm = LS.P_Current;
                        obSQLiteDataReader = SelectProfileName(ProfileNm);
                    }
                }
                else
                {
                    if (profileName != LS.P_Original && !string.IsNullOrEmpty(profileName))
                    {
                        ProfileNm = profileName;
                        obSQLiteDataReader = SelectProfileName(ProfileNm);
                    }
                    else
                    {
                        ProfileNm = LS.P_Original;
                        obSQLiteDataReader = SelectProfileName(ProfileNm);
                    }
                }


                // All columns are hidden first, so only columns named by the profile rows become
                // visible again.
                ObservableCollection<DataGridColumn> Columns = objGrid.Columns;
                foreach (DataGridColumn col in Columns)
                {
                    col.Visibility = Visibility.Hidden;
                }

                int DisplayInex = 0;

               
                // Each row gives a column name and width; the original layout reads the name from
                // LS.ColProfile, other profiles from LS.ColPriority, and a missing width falls
                // back to 30.
                while (obSQLiteDataReader.Read())
                {

                    //AllExceptionsHandled
                    string data = string.Empty;
                    int size = 30;
                    if (ProfileNm == LS.P_Original)
                    {
                        data = obSQLiteDataReader[LS.ColProfile]?.ToString().Trim();
                        string LoadProp = oSQLiteDataReader[LS.Column_Width]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(LoadProp))
                            size = System.Convert.ToInt32(LoadProp);
                    }
                    else
                    {
                        data = obSQLiteDataReader[LS.ColPriority]?.ToString().Trim();
                        string LoadProp = obSQLiteDataReader[LS.Column_Width]?.ToString().Trim();
                        if (!string.IsNullOrEmpty(LoadProp))
                            size = System.Convert.ToInt32(LoadProp);

                    }

                    string SpeletName = string.Empty;
                    try
                    {
                        // Names of the form "Label(Header)" yield the text inside the parentheses;
                        // a name without '(' makes the index fail and the whole text is used.
                        SpeletName = data.Split('(')[1].Split(')')[0];

                    }
                    catch (Exception)
                    {
                        SpeletName = data;
                    }

                    DataGridColumn column = null;
                    //AllExceptionsHandled
                    try
                    {
                        // A matching header is shown at the next display position with the stored
                        // width; the position counter advances for every row, matched or not.
                        column = Columns.Cast<DataGridColumn>().Where(p => p.Header.ToString() == SpeletName).FirstOrDefault();
                    }
                    catch (Exception)
                    {

                        continue;//(For Remaining Touchline Coloumns Misplaced)
                    }
                    if (column != null)
                    {
                        column.Visibility = Visibility.Visible;
                        column.DisplayIndex = DisplayInex;
                        column.Width = size;
                    }
                    DisplayInex++;//AllExceptionsHandled
                }

            }
            //sqlite: Concurrency issues resolving while updating the UI elements that need the values from the db.
            catch (Exception ex)//AllExceptionsHandled
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                // Connections are closed only when both class-level layers exist, and
                // ClearAllPools releases pooled SQLite connections afterwards.
                if (oDataAccessLayer != null && oDataAccessLayer1 != null)
                {
                    oDataAccessLayer.CloseConnection(0);
                    oDataAccessLayer1.CloseConnection(1);
                    CommonFrontEnd.SharedMemories.MasterSharedMemory.oDataAccessLayer.CloseConnection(0);
                    CommonFrontEnd.SharedMemories.MasterSharedMemory.oDataAccessLayer1.CloseConnection(1);
                    SQLiteConnection.ClearAllPools();
                }
            }
        }

        private SQLiteDataReader SelectProfileName(string ProfileType)//TCI1 FIX
        {
            try
            {
                string executestring = string.Empty;
                if (oDataAccessLayer == null)
                    oDataAccessLayer = new DataAccessLayer();
                // Empty or original names read the original layout on connection 0, the current
                // profile uses LS.Selectwhere on connection 1, and any other name is placed
                // between LS.SelectFromColumnProfiling and LS.DQuate on connection 1.
                if (ProfileType == string.Empty || ProfileType == LS.P_Original)
                {
                    oDataAccessLayer.OpenConnection(0);
                    executestring = LS.SelectQuery;
                    oSQLiteDataReader = oDataAccessLayer.ExecuteDataReader(0, executestring, CommandType.Text, null);
                }
                else if (ProfileType == LS.P_Current)
                {
                    oDataAccessLayer1.OpenConnection(1);
                    executestring = LS.Selectwhere;
                    oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader(1, executestring, CommandType.Text, null);
                }
                else
                {
                    oDataAccessLayer1.OpenConnection(1);
                    executestring = LS.SelectFromColumnProfiling + ProfileType + LS.DQuate;//custom profile                            
                    oSQLiteDataReader = oDataAccessLayer1.ExecuteDataReader(1, executestring, CommandType.Text, null);
                }
            }
            catch (Exception ex)//AllExceptionsHandled
            {
                ExceptionUtility.LogError(ex);
            }
            // On failure the error is logged and the reader already held in the field is returned,
            // which may be null or left over from an earlier call.
            return oSQLiteDataReader;
        }

        private void SaveColProfile()
        {
            // The original or an unnamed layout cannot be overwritten, so the user is told to save
            // under a new name and a modal name dialog is shown; an empty name cancels.
            if (ProfileNm == LS.P_Original || ProfileNm == string.Empty)
            {
                MessageBox.Show(LS.SaveCurrentProfileMessage, LS.ERROR_MESSAGEBOX, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                FileName FileNameWindow = Application.Current.Windows.OfType<FileName>().FirstOrDefault();
                if (FileNameWindow != null)
                {
                    FileNameWindow.Focus();
                    FileNameWindow.Owner = Auction_window;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    FileNameWindow.ShowDialog();

                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName))
                        return;
                }
                else
                {
                    FileNameWindow = new FileName();
                    FileNameWindow.ResizeMode = ResizeMode.NoResize;

                    FileNameWindow.Owner = Auction_window;
                    CommonFunctions.CleartextFieldOfExchangeApply();
                    FileNameWindow.Activate();
                    FileNameWindow.ShowDialog();

                    if (string.IsNullOrEmpty(FileNameVM.GetInstance.txtProfileName))
                        return;
                }
                // Checking for Duplicate Profile Name Only When User Enters the Profile Name.
                if (FileNameVM.GetInstance.txtProfileNameValidated)
                {
                    // Existing names for this screen are loaded and compared case-insensitively; a
                    // duplicate stops the save with an error.
                    ColumnProfilingVM.GetInstance.LoadFileNameForCheckingDuplication(LS.SEMW3_Auction_Pending);

                    if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Count > 0)
                    {
                        if (ColumnProfilingVM.GetInstance.DuplicateCheckMemory.Any(p => p.FieldName.ToUpper() == FileNameVM.GetInstance.txtProfileName.ToUpper() && p.ScreenName == LS.SEMW3_Auction_Pending))
                        {
                            MessageBox.Show(LS.ProfileExistErrorMessage, LS.ProfileExistErrorMessageCaption, MessageBoxButton.OK, MessageBoxImage.Error);
                            return;
                        }
                    }
                    // The new name is made the default before the insert, then the layout is
                    // reloaded and the profile combo refreshed so the saved profile becomes the
                    // selected one.
                    ColumnProfilingVM.GetInstance.UpdateDefaultProfile(FileNameVM.GetInstance.txtProfileName, LS.SEMW3_Auction_Pending);
                    SaveColProfileToDb();
                    SetColumnProfiling();

                    //to load the profile name in cmbprofiles
                    ColumnProfilingVM.UpdateColumnProfiles();

                    string notdefaultprofile = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(LS.SEMW3_Auction_Pending);
                    // With no user default the first created profile name is selected; otherwise
                    // the default is selected.
                    if (notdefaultprofile.Equals(string.Empty) || notdefaultprofile.Equals(null))
                        ColumnProfilingVM.SelectedColProfile = ColumnProfilingVM.cmbCreatedProfileNameCollection[0];
                    else
                    {
                        ColumnProfilingVM.SelectedColProfile = notdefaultprofile;
                    }
                }

            }
            //AllExceptionsHandled
            else if (ProfileNm == LS.P_Current)
            {
                // The current profile is saved into whichever profile is marked as the user
                // default; without one the user is asked to mark one first.
                string profilename = ColumnProfilingVM.CheckUserDefaultProfilePresentOrNNot(LS.SEMW3_Auction_Pending);

                if (!profilename.Equals(string.Empty))
                    SaveGridCompleteColumnProf(profilename);
                else
                {
                    MessageBox.Show(LS.MarkOneofthePresetProfileasDefaultProfile, LS.ERROR_MESSAGEBOX, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                    return;
                }
            }
            //AllExceptionsHandled
            else
            {
                // A named custom profile is overwritten with the current grid layout.
                SaveGridCompleteColumnProf(ProfileNm);
            }
        }
        void SaveColProfileToDb()
        {
            DataGrid objGrid = Application.Current.Windows.OfType<View.Auction.AuctionPending>().FirstOrDefault().dgData;
            ObservableCollection<DataGridColumn> objDataGridColumnCollection = objGrid.Columns;



            ObservableCollection<CommonFrontEnd.Model.ColumnModel> objSelectedColumnsCollection = new ObservableCollection<CommonFrontEnd.Model.ColumnModel>();
            ObservableCollection<CommonFrontEnd.Model.ColumnModel> objSavingColumns = new ObservableCollection<CommonFrontEnd.Model.ColumnModel>();

            int TLCount = (from TL in objGrid.Columns
                           where TL.Visibility.ToString() == LS.CONST_VISIBLE
                           select TL).Count();

            // Visible columns are collected with their display index and actual width truncated to
            // int, then ordered by display index so rows are written in on-screen order.
            for (int i = 0; i < objGrid.Columns.Count; i++)
            {
                if (objGrid.Columns[i].Visibility == System.Windows.Visibility.Visible)
                {
                    CommonFrontEnd.Model.ColumnModel obj_Selected_Columns = new CommonFrontEnd.Model.ColumnModel();
                    obj_Selected_Columns.Header = objGrid.Columns[i].Header.ToString();
                    obj_Selected_Columns.index = objGrid.Columns[i].DisplayIndex;
                    obj_Selected_Columns.width = (int)objGrid.Columns[i].ActualWidth;
                    objSelectedColumnsCollection.Add(obj_Selected_Columns);
                }
            }

            foreach (CommonFrontEnd.Model.ColumnModel item in objSelectedColumnsCollection.OrderBy(p => p.index))
            {
                objSavingColumns.Add(item);
            }

            ObservableCollection<CommonFrontEnd.Model.Profiling.ColumnProfilingModel> ColumnProfileList = new ObservableCollection<CommonFrontEnd.Model.Profiling.ColumnProfilingModel>();

            // Each visible header is matched against this screen's touchline field definitions,
            // either as "(Header)" inside the field name or as an exact name; the first match per
            // column is used and unmatched columns are skipped.
            List<CommonFrontEnd.SharedMemories.TouchlineWindow> TouchlineWindowList = CommonFrontEnd.SharedMemories.MasterSharedMemory.objTouchlineCollection.Where(p => p.ScreenName == LS.SEMW3_Auction_Pending).ToList();

            for (int i = 0; i < objSavingColumns.Count; i++)
            {
                for (int j = 0; j < TouchlineWindowList.Count; j++)
                {
                    if (TouchlineWindowList[j].FieldName.Contains(LS.LeftBrace + objSavingColumns[i].Header + LS.Right))
                    {
                        CommonFrontEnd.Model.Profiling.ColumnProfilingModel objProfilmodel = new CommonFrontEnd.Model.Profiling.ColumnProfilingModel();
                        objProfilmodel.ColumnName = TouchlineWindowList[j].FieldName;
                        objProfilmodel.DefaultProfile = true;
                        objProfilmodel.ScreenName = TouchlineWindowList[j].ScreenName;
                        objProfilmodel.ColPriorityValue = TouchlineWindowList[j].DefaultColumns;
                        objProfilmodel.width = objProfilmodel.width = objSavingColumns[i].width;
                        ColumnProfileList.Add(objProfilmodel);
                        break;
                    }
                    else if (TouchlineWindowList[j].FieldName == objSavingColumns[i].Header)
                    {
                        CommonFrontEnd.Model.Profiling.ColumnProfilingModel objProfilmodel = new CommonFrontEnd.Model.Profiling.ColumnProfilingModel();
                        objProfilmodel.ColumnName = TouchlineWindowList[j].FieldName;
                        objProfilmodel.DefaultProfile = true;
                        objProfilmodel.ScreenName = TouchlineWindowList[j].ScreenName;
                        objProfilmodel.ColPriorityValue = TouchlineWindowList[j].DefaultColumns;
                        objProfilmodel.width = objProfilmodel.width = objSavingColumns[i].width;
                        ColumnProfileList.Add(objProfilmodel);
                        break;
                    }
                }
            }
            //Code to save in Data base
            try
            {
                if (oDataAccessLayer1 == null)
                    oDataAccessLayer1 = new DataAccessLayer();
                oDataAccessLayer1.OpenConnection(1);
                int ret = 0;
                foreach (CommonFrontEnd.Model.Profiling.ColumnProfilingModel item in ColumnProfileList)
                {
                    // One insert per column carries screen, field name, the entered profile name,
                    // priority, default flag and width, assembled from LS delimiters.
                    string strExecuteSP = LS.Insert_Query + item.ScreenName + LS.DQuateSepratore + item.ColumnName + LS.DQuateSepratore + FileNameVM.GetInstance.txtProfileName + LS.DQuateSepratore + item.ColPriorityValue.ToString() + LS.DQuateSepratore + item.DefaultProfile.ToString() + LS.DQuateSepratore + item.width.ToString() + LS.BracketWithSemiColon;
                    ret = oDataAccessLayer1.ExecuteNonQuery(1, strExecuteSP, CommandType.Text);
                }
                // Only the last insert's result decides the success message, and with no matched
                // columns no message appears.
                if (ret > 0)
                    MessageBox.Show(LS.MW_SuccessfullySaved, LS.ERROR_MESSAGEBOX, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
            catch (Exception ex)//AllExceptionsHandled
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                // The profile connection is closed and pools cleared even when the insert fails.
                oDataAccessLayer1.CloseConnection(1);
                SQLiteConnection.ClearAllPools();
            }
        }

        private void SaveGridCompleteColumnProf(string Profilename)//AllExceptionsHandled
        {
            try
            {
                //code to Fetch the profiles
                ColumnProfilingVM.FetchColumnsFromMemory(Profilename, LS.SEMW3_Auction_Pending);

                // The layout is captured the same way as in SaveColProfileToDb, but matched
                // against the fetched definitions of the named profile so their priority and
                // default flag are kept while widths come from the grid.
                DataGrid objGrid = Application.Current.Windows.OfType<View.Auction.AuctionPending>().FirstOrDefault().dgData;
                ObservableCollection<DataGridColumn> objDataGridColumnCollection = objGrid.Columns;



                ObservableCollection<CommonFrontEnd.Model.ColumnModel> objSelectedColumnsCollection = new ObservableCollection<CommonFrontEnd.Model.ColumnModel>();
                ObservableCollection<CommonFrontEnd.Model.ColumnModel> objSavingColumns = new ObservableCollection<CommonFrontEnd.Model.ColumnModel>();

                int TLCount = (from TL in objGrid.Columns
                               where TL.Visibility.ToString() == LS.CONST_VISIBLE
                               select TL).Count();

                for (int i = 0; i < objGrid.Columns.Count; i++)
                {
                    if (objGrid.Columns[i].Visibility == System.Windows.Visibility.Visible)
                    {
                        CommonFrontEnd.Model.ColumnModel obj_Selected_Columns = new CommonFrontEnd.Model.ColumnModel();
                        obj_Selected_Columns.Header = objGrid.Columns[i].Header.ToString();
                        obj_Selected_Columns.index = objGrid.Columns[i].DisplayIndex;
                        obj_Selected_Columns.width = (int)objGrid.Columns[i].ActualWidth;
                        objSelectedColumnsCollection.Add(obj_Selected_Columns);
                    }
                }

                foreach (CommonFrontEnd.Model.ColumnModel item in objSelectedColumnsCollection.OrderBy(p => p.index))
                {
                    objSavingColumns.Add(item);
                }



                int k = 0;
                ObservableCollection<CommonFrontEnd.Model.Profiling.ColumnProfilingModel> ColumnProfileList = new ObservableCollection<CommonFrontEnd.Model.Profiling.ColumnProfilingModel>();

                for (int i = 0; i < objSavingColumns.Count; i++)
                {
                    for (int j = 0; j < ColumnProfilingVM.FetchedColumnsFromMemory.Count; j++)
                    {
                        //TMN1 FIX
                        if (ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName.Contains(LS.LeftBrace + objSavingColumns[i].Header + LS.Right))
                        {
                            CommonFrontEnd.Model.Profiling.ColumnProfilingModel objProfilmodel = new CommonFrontEnd.Model.Profiling.ColumnProfilingModel();
                            objProfilmodel.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName;
                            objProfilmodel.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[j].DefaultProfile;
                            objProfilmodel.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ScreenName;
                            objProfilmodel.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColPriorityValue;
                            objProfilmodel.width = objSavingColumns[i].width;
                            ColumnProfileList.Add(objProfilmodel);
                            break;
                        }
                        else
                            if (ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName == objSavingColumns[i].Header)
                        {
                            CommonFrontEnd.Model.Profiling.ColumnProfilingModel objProfilmodel = new CommonFrontEnd.Model.Profiling.ColumnProfilingModel();
                            objProfilmodel.ColumnName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColumnName;
                            objProfilmodel.DefaultProfile = ColumnProfilingVM.FetchedColumnsFromMemory[j].DefaultProfile;
                            objProfilmodel.ScreenName = ColumnProfilingVM.FetchedColumnsFromMemory[j].ScreenName;
                            objProfilmodel.ColPriorityValue = ColumnProfilingVM.FetchedColumnsFromMemory[j].ColPriorityValue;
                            objProfilmodel.width = objSavingColumns[i].width;
                            ColumnProfileList.Add(objProfilmodel);
                            break;
                        }
                        //TMN1 FIX
                    }
                }

                oDataAccessLayer1.OpenConnection(1);

                // All existing rows of the profile are deleted first and the current layout is
                // inserted afterwards, so a failure between the two leaves the profile with fewer
                // rows.
                string strExecuteSP = LS.Delete_Query + Profilename + LS.Semicolon;
                oDataAccessLayer1.ExecuteNonQuery(1, strExecuteSP, CommandType.Text);
                int ret1 = 0;

                foreach (CommonFrontEnd.Model.Profiling.ColumnProfilingModel item in ColumnProfileList)
                {
                    strExecuteSP = LS.Insert_Query + item.ScreenName + LS.DQuateSepratore + item.ColumnName + LS.DQuateSepratore + Profilename + LS.DQuateSepratore + item.ColPriorityValue.ToString() + LS.DQuateSepratore + item.DefaultProfile.ToString() + LS.DQuateSepratore + item.width.ToString() + LS.BracketWithSemiColon;
                    ret1 = oDataAccessLayer1.ExecuteNonQuery(1, strExecuteSP, CommandType.Text);
                }
                // As with the new-profile save, only the last insert's result decides whether the
                // success message is shown.
                if (ret1 > 0)
                    MessageBox.Show(LS.MW_SuccessfullySaved, LS.ERROR_MESSAGEBOX, MessageBoxButton.OK, MessageBoxImage.Asterisk);
            }
            catch (Exception ex)//AllExceptionsHandled
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                //sqlite: Concurrency issues resolving while updating the UI elements that need the values from the db.
                oDataAccessLayer1.CloseConnection(1);
                // The connection is closed and pools are cleared in finally, so a failed save
                // still releases the database.
                SQLiteConnection.ClearAllPools();
            }
        }


        #endregion

    }
}
