/*
 * Builds a weighted basket of scrips from an existing basket and saves it as a new user basket.
 * Basket ids come from a SQLite query plus the keys of MasterSharedMemory.objUserBasketDict;
 * choosing one fills BasketList from objBasketDict, and picked scrips are priced into
 * tempSelectedList. AddScripsClick moves them into selectedList, where CalculationMethod turns LTP
 * times Shares into percentages and sizes quantities against BasketStatusTxt and market lots.
 * Saving writes CSV rows and registers the name in both shared dictionaries; deleting removes it
 * and rewrites the file. GetInstance shares one instance, and the open BasketProfiling window is
 * looked up throughout.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Model;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Order;
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Data;
using Finisar.SQLite;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;

namespace CommonFrontEnd.ViewModel.Order
{
    public class BasketProfilingVM : BaseViewModel
    {
        /// <summary>
        /// Starting basket value. ResetValues restores it and OnRefreshButtonClick refuses to
        /// recalculate below it, while AddScripsClick only needs a value above zero.
        /// </summary>
        const int defaultBasketSum = 100000;
        /// <summary>
        /// SelectedItem, Shares and Mode keep the arguments of the latest three-argument
        /// AddScripsClick call, written just before its price request is sent.
        /// </summary>
        public static object SelectedItem;
        public static bool isSelectedTrue1 = true;
        public static string Shares = string.Empty;
        public static string Mode = string.Empty;
        /// <summary>
        /// Window references refreshed by looking the BasketProfiling window up again;
        /// oBasketProfiling serves the escape and clear-selection paths, Basket the close and save
        /// paths.
        /// </summary>
        public BasketProfiling oBasketProfiling;
        public BasketProfiling Basket = null;
        /// <summary>
        /// Basket ids read from the database by LoadBasketIds before user baskets are appended to
        /// the combo. Saving refuses any name found here, so these baskets cannot be overwritten or
        /// shadowed by a user basket.
        /// </summary>
        private List<string> standardIndices;
        /// <summary>
        /// Basket value that CalculationMethod splits across rows by percentage; changing it
        /// recalculates nothing until refresh, add, remove or edit runs.
        /// </summary>
        private int basketStatus = defaultBasketSum;
        private string totalScripCount = string.Empty;
        /// <summary>
        /// Backing field of GetInstance. The one instance outlives each showing of the window, so
        /// its lists and texts persist until ResetValues or LoadBasketScrips clears them.
        /// </summary>
        private static BasketProfilingVM basketProfilingVM;
        private string editWeightTxt;
        private double totalWeightTxt;
        private string basketName;
        private string replyTxt;
        private bool isSelected1;
        private string isDeselectVisible;
        private string isSelectAllVisible;
        private static string basketListSelectedItems;
        private string basketIdSelectedItem = string.Empty;
        /// <summary>
        /// Ids offered for selection: database ids first, then user basket names. ResetValues and
        /// LoadBasketIds read index 0, so the combo must hold at least one id.
        /// </summary>
        private ObservableCollection<string> basketIdCombo = new ObservableCollection<string>();
        /// <summary>
        /// Window cached once by the constructor, used for grid key handling and for reading the
        /// grid index in the SelectedGridItem setter.
        /// </summary>
        private static BasketProfiling basketProfilingObj = null;
        /// <summary>
        /// Scrips of the chosen basket as parsed from its dictionary entries; static, and replaced
        /// wholesale by LoadBasketScrips.
        /// </summary>
        private static ObservableCollection<BasketProfilingModel> basketList = new ObservableCollection<BasketProfilingModel>();
        /// <summary>
        /// Staging list of priced scrips picked from BasketList. AddScripsClick copies from it into
        /// basketSelectedList, and both places that add to it skip entries without a positive LTP.
        /// </summary>
        private ObservableCollection<BasketProfilingModel> tempSelectedList = new ObservableCollection<BasketProfilingModel>();
        /// <summary>
        /// The basket being built, shown in selectedBasketGrid. Its rows carry the computed
        /// percent, quantity and suggested values, and saving writes exactly these rows.
        /// </summary>
        private ObservableCollection<BasketProfilingModel> basketSelectedList = new ObservableCollection<BasketProfilingModel>();
        private string selectedBasketId;
        private string populateGrid2;
        /// <summary>
        /// Grid rows chosen for removal; RemoveBtnClick matches them back to selectedList by
        /// UniqueKey.
        /// </summary>
        private List<BasketProfilingModel> selectedValue = new List<BasketProfilingModel>();
        private BasketProfilingModel selectedGridItem;
        /// <summary>
        /// Index of the last non-null selection in selectedBasketGrid, recorded by the
        /// SelectedGridItem setter.
        /// </summary>
        public int dgIndex = 0;

        /// <summary>
        /// Sets both toggle labels, loads the ids (which also selects the first id and loads its
        /// scrips), then wires grid key events. The BasketProfiling window must already be open:
        /// the lookup result is used at once to reach selectedBasketGrid, weightageTextBox and
        /// editWeightageButton.
        /// </summary>
        public BasketProfilingVM()
        {
            IsSelectAllVisible = Strings.selectAll;
            IsDeselectVisible = Strings.deselectAll;
            LoadBasketIds();
            if (basketProfilingObj == null)
            {
                basketProfilingObj = System.Windows.Application.Current.Windows.OfType<BasketProfiling>().FirstOrDefault();
            }
            CommonFunctions.SubscribeDatagridKeyEvents(basketProfilingObj.selectedBasketGrid, basketProfilingObj.weightageTextBox, basketProfilingObj.editWeightageButton, null, null, null);
        }

        public List<string> StandardIndices
        {
            get => standardIndices;
            set
            {
                standardIndices = value;
                NotifyPropertyChanged(nameof(StandardIndices));
            }
        }

        /// <summary>
        /// Created lazily on first access; every later call returns that same instance.
        /// </summary>
        public static BasketProfilingVM GetInstance
        {
            get
            {
                if (basketProfilingVM == null)
                {
                    basketProfilingVM = new BasketProfilingVM();
                }

                return basketProfilingVM;
            }
        }

        public int BasketStatusTxt
        {
            get { return basketStatus; }
            set
            {
                basketStatus = value;
                NotifyPropertyChanged(nameof(BasketStatusTxt));
            }
        }

        public string TotalScripCount
        {
            get
            {
                return totalScripCount;
            }
            set
            {
                totalScripCount = value;
                NotifyPropertyChanged(nameof(TotalScripCount));
            }
        }

        public string EditWeightTxt
        {
            get { return editWeightTxt; }
            set
            {
                editWeightTxt = value;
                NotifyPropertyChanged(nameof(EditWeightTxt));
            }
        }

        public double TotalWeightTxt
        {
            get { return totalWeightTxt; }
            set
            {
                totalWeightTxt = value;
                NotifyPropertyChanged(nameof(TotalWeightTxt));
            }
        }

        public string BasketNameTxt
        {
            get { return basketName; }
            set
            {
                basketName = value;
                NotifyPropertyChanged(nameof(BasketNameTxt));
            }
        }

        public string ReplyTxt
        {
            get { return replyTxt; }
            set
            {
                replyTxt = value;
                NotifyPropertyChanged(nameof(ReplyTxt));
            }
        }

        /// <summary>
        /// Writes are dropped unless ScripProfilingVM.isSelectedTrue1 is set, so another view
        /// model's flag gates this value; a dropped write raises no notification.
        /// </summary>
        public bool IsSelected1
        {
            get { return isSelected1; }
            set
            {
                if (ScripProfilingVM.isSelectedTrue1)
                {
                    isSelected1 = value;
                    NotifyPropertyChanged(nameof(IsSelected1));
                }
            }
        }

        public string IsDeselectVisible
        {
            get { return isDeselectVisible; }
            set
            {
                isDeselectVisible = value;
                NotifyPropertyChanged(nameof(IsDeselectVisible));
            }
        }

        public string IsSelectAllVisible
        {
            get { return isSelectAllVisible; }
            set
            {
                isSelectAllVisible = value;
                NotifyPropertyChanged(nameof(IsSelectAllVisible));
            }
        }

        public static string BasketListSelectedItems
        {
            get { return basketListSelectedItems; }
            set
            {
                basketListSelectedItems = value;
                NotifyStaticPropertyChanged(nameof(BasketListSelectedItems));
            }
        }

        public string BasketIdSelectedItem
        {
            get
            {
                return basketIdSelectedItem;
            }

            set
            {
                basketIdSelectedItem = value;
                // Any non-empty assignment reloads the basket's scrips, even when the id is
                // unchanged, so ResetValues and LoadBasketIds empty both working lists through
                // this setter. A null or empty id is only stored and notified.
                if (!string.IsNullOrEmpty(basketIdSelectedItem))
                {
                    LoadBasketScrips();
                }

                NotifyPropertyChanged(nameof(BasketIdSelectedItem));
            }
        }

        public ObservableCollection<string> BasketIdCombo
        {
            get
            {
                return basketIdCombo;
            }

            set
            {
                basketIdCombo = value;
                NotifyPropertyChanged(nameof(BasketIdCombo));
            }
        }

        public static ObservableCollection<BasketProfilingModel> BasketList
        {
            get { return basketList; }
            set
            {
                basketList = value;
                NotifyStaticPropertyChanged(nameof(BasketList));
            }
        }

        public ObservableCollection<BasketProfilingModel> selectedListTemp
        {
            get { return tempSelectedList; }
            set
            {
                tempSelectedList = value;
                NotifyPropertyChanged(nameof(selectedListTemp));
            }
        }

        /// <summary>
        /// LoadBasketScrips replaces this collection instead of clearing it, so anything bound to
        /// it picks up the new instance through this notification.
        /// </summary>
        public ObservableCollection<BasketProfilingModel> selectedList
        {
            get { return basketSelectedList; }
            set
            {
                basketSelectedList = value;
                NotifyPropertyChanged(nameof(selectedList));
            }
        }

        public string SelectedBasketId
        {
            get
            {
                return selectedBasketId;
            }
            set
            {
                selectedBasketId = value;
                NotifyPropertyChanged(nameof(SelectedBasketId));
            }
        }

		public string PopulateGrid2
        {
            get
            {
                return populateGrid2;
            }
            set
            {
                populateGrid2 = value;
                NotifyPropertyChanged(nameof(PopulateGrid2));
            }
        }

		public List<BasketProfilingModel> SelectedValue
        {
            get
            {
                return selectedValue;
            }
            set
            {
                selectedValue = value;
                NotifyPropertyChanged(nameof(SelectedValue));
            }
        }

        public BasketProfilingModel SelectedGridItem
        {
            get => selectedGridItem;
            set
            {
                selectedGridItem = value;
                NotifyPropertyChanged(nameof(SelectedGridItem));
                // dgIndex only updates for a non-null item while the window is cached; clearing
                // the selection leaves the previous index in place.
                if (SelectedGridItem != null && basketProfilingObj != null) dgIndex = basketProfilingObj.selectedBasketGrid.SelectedIndex;
                ShowSelectedWeightage();
            }
        }

        /// <summary>
        /// Shows the chosen row's numeric percent in the edit box; UpdateDataGrid shows the
        /// formatted text with its % sign instead.
        /// </summary>
        private void ShowSelectedWeightage()
        {
            if (SelectedGridItem != null)
            {
                EditWeightTxt = SelectedGridItem.percent.ToString();
            }
        }

        #region Commands
        /// <summary>
        /// Each command is created on first read and then reused, so bindings always get the same
        /// instance.
        /// </summary>
        private RelayCommand shortcutEscape;
        public RelayCommand ShortCut_Escape => shortcutEscape ?? (shortcutEscape = new RelayCommand(param => EscapeUsingUserControl()));
        private RelayCommand deleteBasket;
        public RelayCommand DeleteBasket => deleteBasket ?? (deleteBasket = new RelayCommand(param => OnDeleteBasketClick()));
        private RelayCommand scipAdd;
        public RelayCommand AddScrips => scipAdd ?? (scipAdd = new RelayCommand(param => AddScripsClick()));
        private RelayCommand selectAll;
        public RelayCommand SelectAll => selectAll ?? (selectAll = new RelayCommand(param => ShowBasketIds(param)));
        private RelayCommand deselectAll;
        public RelayCommand DeselectAll => deselectAll ?? (deselectAll = new RelayCommand(param => DeselectAllBtn(param)));
        private RelayCommand removeBtn;
        public RelayCommand RemoveBtn => removeBtn ?? (removeBtn = new RelayCommand(param => RemoveBtnClick()));
        private RelayCommand removeAllBtn;
        public RelayCommand RemoveAllBtn => removeAllBtn ?? (removeAllBtn = new RelayCommand(param => RemoveAllBtnClick()));
        private RelayCommand closeBtn;
        public RelayCommand CloseBtn => closeBtn ?? (closeBtn = new RelayCommand(param => CloseBtnClick()));
        private RelayCommand editWeightageBtn;
        public RelayCommand EditWeightageBtn => editWeightageBtn ?? (editWeightageBtn = new RelayCommand(param => EditWeightageBtn1()));

        private RelayCommand refreshClick;
        public RelayCommand RefreshClick => refreshClick ?? (refreshClick = new RelayCommand(param => OnRefreshButtonClick()));
        /// <summary>
        /// Backing field for btnSaveBasket, which uses the same lazy pattern.
        /// </summary>
        private RelayCommand saveBasket;
        #endregion

        #region EscapeButtonClick
        /// <summary>
        /// Hides rather than closes the window; a hidden WPF window stays in
        /// Application.Current.Windows, so later OfType lookups and the cached basketProfilingObj
        /// still find it. Before hiding it stores the window position, clears the basket and batch
        /// request flags, hands focus back to the owner and resets the form.
        /// </summary>
        public void EscapeUsingUserControl()
        {
            oBasketProfiling = System.Windows.Application.Current.Windows.OfType<BasketProfiling>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(oBasketProfiling);
            MainWindowVM.isRequestFromBasket = false;
            MainWindowVM.isRequestFromBatch = false;
            if (oBasketProfiling.Owner != null)
            {
                oBasketProfiling.Owner.IsEnabled = true;
                oBasketProfiling.Owner.Focus();
                oBasketProfiling.Owner.Activate();
            }
            // ResetValues reselects the first id, which reloads scrips and empties the working
            // lists, so a reopened window starts clean.
            ResetValues();
            CommonFunctions.RemoveFromWindowsDict(oBasketProfiling?.Name);
            oBasketProfiling?.Hide();
            ReplyTxt = string.Empty;
            MainWindowVM.FocusOnMainWindow();
        }
        #endregion

        #region[RefreshButtonClick]
        /// <summary>
        /// Recalculates every row of the basket for the current BasketStatusTxt. With basket value
        /// 100000 and a row at 25% priced 245.5, the row's value is 25000 and its raw quantity
        /// floor(25000/245.5) = 101 before market-lot adjustment.
        /// </summary>
        public void OnRefreshButtonClick()
        {
            ReplyTxt = string.Empty;

            // Refresh requires at least defaultBasketSum; anything lower only sets a message.
            if (BasketStatusTxt >= defaultBasketSum)
            {
                if (selectedList.Count > 0)
                {
                    this.CalculationMethod(selectedList, ConstantKeys.mode_add);
                    // A zero ApproxQty means the row's share of the basket buys less than one lot.
                    // The box then suggests the largest SuggestedValueForMinQty plus 5000, or,
                    // when that value is infinite because a row's percent is zero, the current
                    // value plus 200000. Example: lot 100, LTP 250 and percent 10 give 100*250/0.1
                    // = 250000, shown as 255000. The else pairs with the inner if.
                    if (selectedList.Any(item => item.ApproxQty == 0))
                        if (!double.IsInfinity(selectedList.Max(item => item.SuggestedValueForMinQty)))
                            System.Windows.MessageBox.Show((selectedList.Max(item => item.SuggestedValueForMinQty) + 5000).ToString() + Strings.aLLScrips, Strings.information, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                        else
                            System.Windows.MessageBox.Show((BasketStatusTxt + 200000).ToString() + Strings.aLLScrips, Strings.information, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                }
                else
                {
                    ReplyTxt = Strings.marketStartupScripError;
                }
            }
            else
            {
                ReplyTxt = Strings.basketSuggestedMinimumValue;
            }
        }
        #endregion

        #region Basket Deletion
        /// <summary>
        /// Deletes the selected user basket after confirmation: removes it from both shared
        /// dictionaries, rewrites the CSV from what remains, drops the name from this combo and,
        /// when it exists, from BasketOrderEntryVM's combo, then rebuilds the ids.
        /// </summary>
        private void OnDeleteBasketClick()
        {
            if (BasketIdSelectedItem != null && !string.IsNullOrEmpty(BasketIdSelectedItem))
            {
                // Only names present in objUserBasketDict can be deleted; an id known only to
                // objBasketDict gets basketCantDelete, and an unknown id gets selectBasketId.
                if (MasterSharedMemory.objUserBasketDict.ContainsKey(BasketIdSelectedItem))
                {
                    MessageBoxResult msgbox = System.Windows.MessageBox.Show(Strings.deleteBasket, Strings.prompt, MessageBoxButton.YesNo);

                    if (msgbox == MessageBoxResult.Yes)
                    {
                        if (MasterSharedMemory.objBasketDict.ContainsKey(BasketIdSelectedItem))
                        {
                            List<string> scripList = new List<string>();
                            // Removal from the dictionaries must come before RemoveBasketFromCSV,
                            // which rebuilds the file from objUserBasketDict's remaining entries.
                            MasterSharedMemory.objBasketDict.TryRemove(BasketIdSelectedItem, out scripList);
                            MasterSharedMemory.objUserBasketDict.TryRemove(BasketIdSelectedItem, out scripList);
                            RemoveBasketFromCSV();
                            string deletedItem = string.Empty;
                            deletedItem = BasketIdSelectedItem;
                            int index = BasketIdCombo.IndexOf(BasketIdSelectedItem);
                            if (index != -1)
                                BasketIdCombo.RemoveAt(index);
                            // BasketOrderEntryVM is only touched when _getInstance is already set.
                            if (BasketOrderEntryVM._getInstance != null)
                            {
                                int index_Basket = BasketOrderEntryVM.GetInstance.BasketIdCombo.IndexOf(deletedItem);
                                if (index_Basket != -1)
                                {
                                    BasketOrderEntryVM.GetInstance.BasketIdCombo.RemoveAt(index_Basket);
                                }
                            }
                            // LoadBasketIds then replaces the combo with a freshly built one and
                            // selects its first id, which reloads the scrips for that id.
                            LoadBasketIds();
                            ReplyTxt = Strings.deleted;
                        }
                    }
                }
                else
                {
                    if (MasterSharedMemory.objBasketDict.ContainsKey(BasketIdSelectedItem))
                        ReplyTxt = Strings.basketCantDelete;
                    else
                        ReplyTxt = Strings.selectBasketId;
                }
            }
            else
                ReplyTxt = Strings.selectBasketId;
        }
        #endregion

        #region[RemoveFromFile]
        /// <summary>
        /// Rebuilds the whole CSV from objUserBasketDict instead of deleting single rows; if the
        /// file does not exist nothing is written.
        /// </summary>
        private void RemoveBasketFromCSV()
        {
            StreamWriter writer = null;
            // Same path OnSaveBasketClick writes to: CsvFilesPath, a backslash, then
            // MemTrdFileName with a .csv extension.
            string csvfilepath = MasterSharedMemory.CsvFilesPath?.ToString() + @"\" + MemoryManager.MemTrdFileName.ToString() + ".csv";
            if (File.Exists(csvfilepath))
            {
                File.Delete(csvfilepath);
                using (StreamWriter writer1 = File.CreateText(csvfilepath))
                {
                    writer1.WriteLine(Strings.basketCSVHeader);
                    List<string> scrpList = new List<string>();
                    if (MasterSharedMemory.objUserBasketDict.Count > 0)
                    {
                        foreach (KeyValuePair<string, List<string>> kvPair in MasterSharedMemory.objUserBasketDict)
                        {
                            List<string> Qty_Wt_IdList = kvPair.Value;
                            foreach (string Qty_Wt_Id_Per in Qty_Wt_IdList)
                            {
                                // Each entry is ScripCodeID_Shares_BasketId_percent, as
                                // OnSaveBasketClick builds it, so it must split into at least four
                                // parts and the scrip id must hold no underscore. Quantity and LTP
                                // are not kept in the dictionary, so both columns are written as
                                // 0. Example: A1_10_B_12.5 becomes a row for scrip A1 with shares
                                // 10, source id B and 12.5%.
                                string[] qtyWtId = Qty_Wt_Id_Per.Split('_');
                                // Adds the % sign when missing, so the column matches the percents
                                // text the save path writes.
                                if (qtyWtId[3].Contains("%"))
                                    writer1.WriteLine(string.Format(Strings.basketCSVBody, kvPair.Key, qtyWtId[0], 0, qtyWtId[3], 0, qtyWtId[1], qtyWtId[2]));
                                else
                                    writer1.WriteLine(string.Format(Strings.basketCSVBody, kvPair.Key, qtyWtId[0], 0, qtyWtId[3] + "%", 0, qtyWtId[1], qtyWtId[2]));
                            }
                        }
                    }
                    writer1.Close();
                }
            }
        }
        #endregion

        #region[EscapeRefresh]
        /// <summary>
        /// Asks for prices of every staged scrip once Validations.MarketPictureRequest passes;
        /// IsMarketRequestCompleted is cleared first, and AddScripCalculation sets it back to true.
        /// A failed validation only shows its error text, and exceptions are logged.
        /// </summary>
        private void CheckLTPAndClosePrice()
        {
            try
            {
                ReplyTxt = string.Empty;
                List<int> requestedScripCodes = new List<int>();
                string error = string.Empty;
                bool isValidRequest = Validations.MarketPictureRequest(ref error);
                if (isValidRequest == true)
                {
                    MainWindowVM.IsMarketRequestCompleted = false;
                    foreach (BasketProfilingModel obj in tempSelectedList)
                    {
                        int temp = (int)obj.ScripCode;
                        requestedScripCodes.Add(temp);
                    }

                    CommonFunctions.RequestLTPOrClosePrice(requestedScripCodes, Strings.basketProfiling);
                }
                else
                {
                    ReplyTxt = error;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
        #endregion

        #region[AddScripsClick]
        /// <summary>
        /// Moves the staged scrips into the basket and recalculates all rows. It needs a staged
        /// list, BasketStatusTxt above zero and a selected id; each failure leaves a message and
        /// skips the move. DisplayTotalScripCount runs after the try block, so the count updates
        /// even when an exception was logged.
        /// </summary>
        public void AddScripsClick()
        {
            CommonFunctions.BasketProfRequestCount = 0;
            ReplyTxt = string.Empty;
            // Puts the select-all and deselect pair back to the Visible and Hidden state unless
            // select-all is already Visible.
            if (IsSelectAllVisible != Visibility.Visible.ToString())
            {
                IsDeselectVisible = Visibility.Hidden.ToString();
                IsSelectAllVisible = Visibility.Visible.ToString();
            }
            if (tempSelectedList.Count == 0)
            {
                ReplyTxt = Strings.scripError;
            }
            else
            {
                try
                {
                    if (BasketStatusTxt > 0)
                    {
                        if (BasketIdSelectedItem != null && !string.IsNullOrEmpty(BasketIdSelectedItem))
                        {
                            MainWindowVM.isRequestFromBatch = false;
                            // isRequestFromBasket is raised only for the copy loop and cleared
                            // again at the end of the success path.
                            MainWindowVM.isRequestFromBasket = true;
                            foreach (BasketProfilingModel obj in tempSelectedList)
                            {
                                BasketProfilingModel objTemp = new BasketProfilingModel();
                                objTemp.ScripCodeID = obj.ScripCodeID;
                                objTemp.ScripCode = obj.ScripCode;
                                string segment_ = CommonFunctions.GetSegmentID(objTemp.ScripCode);
                                int decimal_ = CommonFunctions.GetDecimal((int)objTemp.ScripCode, ConstantKeys.ltp, segment_);
                                // LTPInPa holds the price as an integer scaled by the scrip's
                                // decimal count: LTP 245.50 with 2 decimals gives 24550.
                                objTemp.LTPInPa = Convert.ToInt64(Convert.ToDouble(obj.LTP) * Math.Pow(10, decimal_));
                                objTemp.LTP = obj.LTP;
                                objTemp.Shares = obj.Shares;
                                // Weightage is LTP times Shares, the raw value CalculationMethod
                                // turns into percentages: 245.5 x 10 = 2455.
                                double weightage = Convert.ToDouble(objTemp.LTP) * Convert.ToDouble(obj.Shares);
                                objTemp.Weightage = Convert.ToString(weightage);
                                objTemp.ApproxQty = obj.ApproxQty;
                                objTemp.percent = obj.percent;
                                // UniqueKey joins the selected basket id and the scrip id through
                                // uniqueKeyFormat; removal locates rows by it.
                                string uniqueKey = string.Format(Strings.uniqueKeyFormat, BasketIdSelectedItem, obj.ScripCodeID);
                                objTemp.UniqueKey = uniqueKey;
                                // A scrip already in the basket is skipped and only leaves a
                                // message; the loop still adds the others.
                                if (!selectedList.Any(item => item.ScripCodeID == objTemp.ScripCodeID))
                                {
                                    selectedList.Add(objTemp);
                                }
                                else
                                {
                                    ReplyTxt = Strings.basketScripError;
                                }
                            }
                            // Recalculates over the whole basket, so rows added earlier get new
                            // percentages relative to the enlarged total.
                            this.CalculationMethod(selectedList, ConstantKeys.mode_add);
                            if (selectedList.Any(item => item.ApproxQty == 0))
                                if (!double.IsInfinity(selectedList.Max(item => item.SuggestedValueForMinQty)))
                                    System.Windows.MessageBox.Show((selectedList.Max(item => item.SuggestedValueForMinQty) + 5000).ToString() + Strings.aLLScrips, Strings.information, MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk);
                                else
                                    System.Windows.MessageBox.Show((BasketStatusTxt + 200000).ToString() + Strings.aLLScrips, Strings.information, MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk);
                            // Clears the ListBox selection so the next pick starts empty; the
                            // staged list itself is kept.
                            ClearUserControlSellection();
                            MainWindowVM.isRequestFromBasket = false;
                            MainWindowVM.isRequestFromBatch = false;
                        }
                        else
                        {
                            ReplyTxt = Strings.selectBasketId;
                        }
                    }
                    else
                        ReplyTxt = Strings.basketSuggestedMinimumValue;
                }
                catch (Exception ex)
                {
                    ExceptionUtility.LogError(ex);
                }
                DisplayTotalScripCount();
            }
        }

        #endregion

        #region Clear select all and deselect all
        private void ClearUserControlSellection()
        {
            oBasketProfiling = System.Windows.Application.Current.Windows.OfType<BasketProfiling>().FirstOrDefault();
            if (oBasketProfiling != null)
            {
                oBasketProfiling.basketTable.SelectedItems.Clear();
            }
        }
        #endregion

        #region[Display The selected ScripCount]
        /// <summary>
        /// The count covers selectedList only; staged scrips are not included.
        /// </summary>
        public void DisplayTotalScripCount()
        {
            if (selectedList != null)
                TotalScripCount = Strings.scripCount + selectedList.Count.ToString();
        }
        #endregion

        /// <summary>
        /// Shows the chosen row's formatted percent text, with its % sign, in the edit box.
        /// </summary>
        public void UpdateDataGrid()
        {
            if (SelectedGridItem != null)
            {
                EditWeightTxt = SelectedGridItem.percents;
            }
        }

        /// <summary>
        /// Returns the form to its starting state. Selecting BasketIdCombo[0] runs
        /// LoadBasketScrips, which also empties selectedList and the staging list, and it needs the
        /// combo to hold at least one id.
        /// </summary>
        public void ResetValues()
        {
            TotalWeightTxt = 0;
            EditWeightTxt = string.Empty;
            BasketNameTxt = string.Empty;
            BasketStatusTxt = defaultBasketSum;
            BasketIdSelectedItem = BasketIdCombo[0];
            ReplyTxt = string.Empty;
        }

        /// <summary>
        /// mode_add recomputes every row from its Weightage; the edit mode recomputes only
        /// SelectedGridItem from the percent already set on it, leaving other rows as they are.
        /// Both end by setting TotalWeightTxt to the sum of percents truncated to four places. Any
        /// exception is logged and stops the loop, so later rows keep their old values.
        /// </summary>
        private void CalculationMethod(ObservableCollection<BasketProfilingModel> selectedList, string mode)
        {
            try
            {
                if (mode == ConstantKeys.mode_add)
                {
                    double sum = selectedList.Sum(item => Convert.ToDouble(item.Weightage));
                    foreach (var item in selectedList)
                    {
                        // Each percent is the row's share of total weightage: rows of 2455 and
                        // 7365 (sum 9820) get 25 and 75. If the sum is zero the division yields
                        // NaN, and NaN is not below 0.0001, so the floor below does not apply.
                        double percentage = Convert.ToDouble(item.Weightage) / Convert.ToDouble(sum) * 100;
                        // percent1 keeps the truncated value and percent the rounded one:
                        // 33.333355 gives 33.3333 for percent1 and 33.3334 for percent.
                        string stringNumber = TruncateAtWhole(percentage, 4);
                        item.percent1 = Convert.ToDouble(stringNumber);
                        item.percent = Math.Round(percentage, 4);
                        // The 0.0001 floor keeps percent above zero, so SuggestedValueForMinQty
                        // below does not divide by zero in this mode.
                        if (item.percent < 0.0001)
                            item.percent = 0.0001;
                        // The 0.#### format drops trailing zeros: 25 shows as 25% and 12.5 as
                        // 12.5%.
                        item.percents = string.Format("{0:0.####}", item.percent) + "%";
                        // Row value is its percent of BasketStatusTxt: 25% of 100000 is 25000;
                        // divided by LTP 245.5 that is 101.83, floored to 101.
                        double value = (item.percent * BasketStatusTxt) / 100;
                        item.value = value;
                        double quantity = Convert.ToDouble(item.value) / Convert.ToDouble(item.LTP);
                        double roundNumber = Math.Floor(quantity);
                        item.quantity = RoundUpValue(roundNumber.ToString());
                        int MarketLotQty = Convert.ToInt32(CommonFunctions.GetMarketLot(item.ScripCode));
                        // closestMktLotQty adjusts the floored quantity to the scrip's market lot;
                        // a zero result is what the add and refresh paths report as too small a
                        // basket.
                        long maxQty = CommonFunctions.closestMktLotQty(Convert.ToInt64(item.quantity), MarketLotQty);
                        item.ApproxQty = Convert.ToInt32(maxQty);
                        // SuggestedValueForMinQty is the basket value at which this row's percent
                        // pays for one lot: lot 1, LTP 245.5 and 25% give floor(245.5/0.25) = 982.
                        item.SuggestedValueForMinQty = Math.Floor(MarketLotQty * Convert.ToDouble(item.LTP) / (item.percent / 100));
                    }
                    NotifyPropertyChanged(nameof(selectedList));

                    // Each percent is rounded on its own, so the total can miss 100 slightly;
                    // three rows of 33.3333 total 99.9999.
                    double ApproxSum = selectedList.Sum(item => Convert.ToDouble(item.percent));
                    string stringNumber1 = TruncateAtWhole(ApproxSum, 4);
                    TotalWeightTxt = Convert.ToDouble(stringNumber1);
                }
                // Edit mode works on SelectedGridItem, whose percent EditWeightageBtn1 has just
                // set; with no selected row only the total is recomputed.
                if (mode == Strings.editWeight)
                {
                    double minSum = selectedList.Sum(item => Convert.ToDouble(item.Weightage));
                    if (SelectedGridItem != null)
                    {
                        int index = selectedList.IndexOf(SelectedGridItem);
                        SelectedGridItem.percents = string.Format("{0:0.####}", SelectedGridItem.percent) + "%";
                        double value = (SelectedGridItem.percent * BasketStatusTxt) / 100;
                        SelectedGridItem.value = value;
                        double quantity = Convert.ToDouble(SelectedGridItem.value) / Convert.ToDouble(SelectedGridItem.LTP);
                        // Here the quantity is rounded to the nearest whole number instead of
                        // floored, so 101.83 becomes 102 rather than 101. Other rows are
                        // untouched, so the total can exceed 100, which saving then refuses.
                        double round = Math.Round(quantity, 0);
                        SelectedGridItem.quantity = RoundUpValue(round.ToString());
                        int MarketLotQty = Convert.ToInt32(CommonFunctions.GetMarketLot(SelectedGridItem.ScripCode));
                        long maxQty = CommonFunctions.closestMktLotQty(Convert.ToInt64(SelectedGridItem.quantity), MarketLotQty);
                        SelectedGridItem.ApproxQty = Convert.ToInt32(maxQty);
                        SelectedGridItem.SuggestedValueForMinQty = Math.Floor(MarketLotQty * Convert.ToDouble(SelectedGridItem.LTP) / (SelectedGridItem.percent / 100));
                    }

                    NotifyPropertyChanged(nameof(selectedList));

                    double ApproxSum = selectedList.Sum(item => Convert.ToDouble(item.percent));
                    string stringNumber1 = TruncateAtWhole(ApproxSum, 4);
                    TotalWeightTxt = Convert.ToDouble(stringNumber1);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Cuts the text form of a number to decimalPlace digits after the point without rounding:
        /// 12.345678 with 4 gives 12.3456. Text without a point comes back unchanged, and a shorter
        /// fraction is kept whole, so 12.5 stays 12.5.
        /// </summary>
        private string TruncateAtWhole(double value, int decimalPlace)
        {
            var strval = value.ToString();
            int dotIndex = strval.IndexOf('.');
            if (dotIndex < 0) return strval;

            int finalLength = dotIndex + decimalPlace + 1;
            // With zero places this also drops the point itself, so 12.9 becomes 12.
            if (finalLength == dotIndex + 1) finalLength--;
            if (finalLength > strval.Length) finalLength = strval.Length;

            return strval.Substring(0, finalLength);
        }

        /// <summary>
        /// Callers pass an already floored or rounded number, whose text normally has no point, so
        /// the last line returns it as is. With a fraction both branches floor, so 12.75 and 12.25
        /// both give 12.
        /// </summary>
        public double RoundUpValue(string Value)
        {
            if (Value.Contains('.'))
            {
                string[] Array = Value.Split('.');
                if (Convert.ToInt32(Array[1]) >= 50)
                {
                    double arrayValue = Math.Floor((Convert.ToDouble(Value)));
                    return arrayValue;
                }
                else if (Convert.ToInt32(Array[1]) < 50)
                {
                    double arrayValue = Math.Floor((Convert.ToDouble(Value)));
                    return arrayValue;
                }
            }
            return Convert.ToDouble(Value);
        }

        /// <summary>
        /// Starts adding one scrip: stores the arguments statically, resets the basket order-entry
        /// and profiling request counters, converts the scrip id to its code and asks for that
        /// scrip's LTP or close price under the basketProfiling tag. Exceptions are logged.
        /// </summary>
        public void AddScripsClick(object selectedItem, string shares, string mode)
        {
            try
            {
                SelectedItem = selectedItem;
                Shares = shares;
                Mode = mode;
                CommonFunctions.BasketOERequestCount = 0;
                CommonFunctions.BasketProfRequestCount = 0;
                List<int> requestedScripCodes = new List<int>();
                string scripIdText = selectedItem.ToString();
                int scripCodeText = (int)CommonFunctions.GetScripCodeFromScripID(selectedItem.ToString());
                requestedScripCodes.Add(scripCodeText);
                CommonFunctions.RequestLTPOrClosePrice(requestedScripCodes, Strings.basketProfiling);
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        /// <summary>
        /// Adds or removes one staged scrip. In mode_add the row takes its price from
        /// CommonFunctions.GetPrice and is staged only when that price is positive; any other mode
        /// removes the staged row with the same ScripCodeID. It also clears both request flags and
        /// marks the market request completed.
        /// </summary>
        public void AddScripCalculation(object selectedItem, string shares, string mode)
        {
            try
            {
                MainWindowVM.isRequestFromBasket = false;
                MainWindowVM.isRequestFromBatch = false;
                MainWindowVM.IsMarketRequestCompleted = true;
                if (mode == ConstantKeys.mode_add)
                {
                    if (!tempSelectedList.Contains(selectedItem))
                    {
                        BasketProfilingModel objTemp = new BasketProfilingModel();
                        objTemp.ScripCodeID = selectedItem.ToString();
                        objTemp.ScripCode = CommonFunctions.GetScripCodeFromScripID(selectedItem.ToString());
                        string segment_ = CommonFunctions.GetSegmentID(objTemp.ScripCode);
                        int decimal_ = CommonFunctions.GetDecimal(Convert.ToInt32(objTemp.ScripCode), ConstantKeys.ltp, segment_);
                        long ltp = CommonFunctions.GetPrice(objTemp.ScripCode);
                        objTemp.LTPInPa = ltp;
                        // LTP is the display text of the scaled price at the scrip's decimal
                        // count, the reverse of the scaling in AddScripsClick.
                        objTemp.LTP = CommonFunctions.DisplayPriceInStringFormat(objTemp.LTPInPa, decimal_);
                        objTemp.Shares = shares;
                        string uniqueKey = string.Format(Strings.uniqueKeyFormat, BasketIdSelectedItem, objTemp.ScripCodeID);
                        objTemp.UniqueKey = uniqueKey;
                        if (Convert.ToDecimal(objTemp.LTP) > 0)
                        {
                            selectedListTemp.Add(objTemp);
                        }
                    }
                }
                else
                {
                    // When no row matches, FirstOrDefault yields null, IndexOf returns -1 and
                    // nothing is removed.
                    int index = selectedListTemp.IndexOf(selectedListTemp.Where(item => item.ScripCodeID == selectedItem.ToString()).FirstOrDefault());
                    if (index != -1)
                        selectedListTemp.RemoveAt(index);
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }

        public RelayCommand btnSaveBasket
        {
            get
            {
                return saveBasket ?? (saveBasket = new RelayCommand(param => OnSaveBasketClick(param)));
            }
        }

        #region Remove
        /// <summary>
        /// Removes the grid-selected rows from the basket and the staging list, then recalculates
        /// the rest so they again share the total. With an empty basket it only warns and returns
        /// before the count is refreshed.
        /// </summary>
        private void RemoveBtnClick()
        {
            try
            {
                ReplyTxt = string.Empty;
                if (selectedList.Count > 0)
                {
                    // UniqueKeys are copied out before any row is removed, so the removal loop
                    // does not read SelectedValue while rows leave the grid.
                    int selectedCount = SelectedValue.Count();
                    List<BasketProfilingModel> removedItems = new List<BasketProfilingModel>();
                    foreach (BasketProfilingModel item in SelectedValue)
                    {
                        BasketProfilingModel removedItem = new BasketProfilingModel();
                        removedItem.UniqueKey = item.UniqueKey;
                        removedItems.Add(removedItem);
                    }
                    for (int i = 0; i < selectedCount; i++)
                    {
                        BasketProfilingModel removedItem = removedItems[i];
                        // Rows are found by UniqueKey; if one is not found, RemoveAt(-1) throws,
                        // the exception is logged, and the remaining removals and the
                        // recalculation are skipped.
                        int index = selectedList.IndexOf(selectedList.Where(item => item.UniqueKey == removedItem.UniqueKey).FirstOrDefault());
                        selectedList.RemoveAt(index);
                    }
                    if (removedItems.Count > 0)
                        RemoveFromTempList(removedItems);
                    // mode_add rebuilds every percentage from Weightage, so weights edited by hand
                    // are replaced.
                    this.CalculationMethod(selectedList, ConstantKeys.mode_add);
                }
                else
                {
                    ReplyTxt = Strings.scripRemoveWarning;
                    return;
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            DisplayTotalScripCount();
        }

        /// <summary>
        /// Keys missing from the staging list are skipped.
        /// </summary>
        private void RemoveFromTempList(List<BasketProfilingModel> removedItems)
        {
            for (int i = 0; i < removedItems.Count; i++)
            {
                BasketProfilingModel removedItem = removedItems[i];
                int index = selectedListTemp.IndexOf(selectedListTemp.Where(item => item.UniqueKey == removedItem.UniqueKey).FirstOrDefault());
                if (index != -1)
                    selectedListTemp.RemoveAt(index);
            }
        }
        #endregion

        /// <summary>
        /// Empties both the basket and the staging list; the warning appears only when both were
        /// already empty. Weights, the toggle pair and the count are reset in either case.
        /// </summary>
        private void RemoveAllBtnClick()
        {
            ReplyTxt = string.Empty;
            if (selectedList.Count > 0 || tempSelectedList.Count > 0)
            {
                selectedList.Clear();
                tempSelectedList.Clear();
            }
            else
                ReplyTxt = Strings.scripWarning;
            EditWeightTxt = string.Empty;
            TotalWeightTxt = 0;
            if (IsSelectAllVisible != Visibility.Visible.ToString())
            {
                IsDeselectVisible = Visibility.Hidden.ToString();
                IsSelectAllVisible = Visibility.Visible.ToString();
            }
            DisplayTotalScripCount();
        }

        /// <summary>
        /// Closes the window outright; unlike EscapeUsingUserControl it does not reset values,
        /// restore the owner or clear the request flags.
        /// </summary>
        private void CloseBtnClick()
        {
            Basket = System.Windows.Application.Current.Windows.OfType<BasketProfiling>().FirstOrDefault();
            if (Basket != null)
            {
                Basket.Close();
            }
        }

        /// <summary>
        /// Validates, then saves selectedList under BasketNameTxt to the CSV and both shared
        /// dictionaries. Checks run in order: total weight at most 100, a non-blank name, only
        /// letters or digits, and a non-empty basket. Three write paths follow: a new file,
        /// overwriting the loaded basket when its own name is retyped, or appending a new basket to
        /// an existing file.
        /// </summary>
        private void OnSaveBasketClick(object param)
        {
            ReplyTxt = string.Empty;
            if (TotalWeightTxt <= 100)
            {
                if (BasketNameTxt == null)
                {
                    ReplyTxt = Strings.WarningText1;
                }
                else
                {
                    Basket = System.Windows.Application.Current.Windows.OfType<BasketProfiling>().FirstOrDefault();
                    int specialCharCount = 0;
                    if (!string.IsNullOrEmpty(BasketNameTxt) && !string.IsNullOrWhiteSpace(BasketNameTxt))
                    {
                        if (Basket != null)
                        {
                            // Characters are counted on the window's basketName TextBox text, not
                            // on BasketNameTxt; if the window is not found the count stays 0. A
                            // name such as Basket 1 fails because of the space.
                            specialCharCount = Basket.basketName.Text.Where(c => !char.IsLetterOrDigit(c)).Count();
                        }
                        if (specialCharCount > 0)
                        {
                            ReplyTxt = Strings.specialCharacterWarning;
                        }
                        else
                        {
                            if (selectedList != null && selectedList.Count > 0)
                            {
                                StreamWriter writer = null;
                                // Same file that RemoveBasketFromCSV rewrites.
                                string csvfilepath = MasterSharedMemory.CsvFilesPath?.ToString() + @"\" + MemoryManager.MemTrdFileName.ToString() + ".csv";
                                // No file yet: it is created with a header and this basket's rows.
                                // If the name already exists in objBasketDict the fresh file is
                                // closed and deleted again, so no empty file is left behind.
                                if (!File.Exists(csvfilepath))
                                {
                                    try
                                    {
                                        using (StreamWriter writer1 = File.CreateText(csvfilepath))
                                        {
                                            if (!MasterSharedMemory.objBasketDict.ContainsKey(BasketNameTxt))
                                            {
                                                List<string> scrpList = new List<string>();
                                                foreach (BasketProfilingModel obj in selectedList)
                                                {
                                                    // Entry format is
                                                    // ScripCodeID_Shares_BasketId_percent;
                                                    // RemoveBasketFromCSV and the overwrite path split
                                                    // it on underscores in this order. On this path the
                                                    // source id is BasketIdSelectedItem.
                                                    scrpList.Add(obj.ScripCodeID.ToString() + '_' + obj.Shares + '_' + BasketIdSelectedItem + '_' + obj.percent.ToString());
                                                }
                                                // Both dictionaries receive the same List instance,
                                                // so a change made to the list through either
                                                // dictionary shows in the other.
                                                MasterSharedMemory.objBasketDict.TryAdd(BasketNameTxt, scrpList);
                                                MasterSharedMemory.objUserBasketDict.TryAdd(BasketNameTxt, scrpList);
                                                writer1.WriteLine(Strings.basketCSVHeader);
                                                foreach (var item in selectedList)
                                                {
                                                    // Seven CSV columns: name, scrip id, ApproxQty,
                                                    // percents, LTP, Shares and source id; the overwrite
                                                    // path reads rows back by these positions.
                                                    writer1.WriteLine(string.Format(Strings.basketCSVBody, BasketNameTxt, item.ScripCodeID, item.ApproxQty, item.percents, item.LTP, item.Shares, BasketIdSelectedItem));
                                                }
                                                writer1.Close();
                                                // The new name goes into this combo and, when
                                                // BasketOrderEntryVM exists, into its combo as well.
                                                BasketIdCombo.Add(BasketNameTxt);
                                                if (BasketOrderEntryVM._getInstance != null)
                                                    BasketOrderEntryVM.GetInstance.BasketIdCombo.Add(BasketNameTxt);
                                            }
                                            else
                                            {
                                                writer1.Close();
                                                File.Delete(csvfilepath);
                                                ReplyTxt = Strings.duplicateKeyBasket;
                                                return;
                                            }
                                        }
                                    }
                                    catch (Exception ex)
                                    {
                                        ExceptionUtility.LogError(ex);
                                        ReplyTxt = ex.Message;
                                        return;
                                    }
                                }
                                else
                                {
                                    // Retyping the loaded basket's own name means overwrite; any
                                    // other name means a new basket appended to the existing file.
                                    if (BasketIdSelectedItem == BasketNameTxt)
                                    {
                                        try
                                        {
                                            // Database basket names in standardIndices cannot be
                                            // overwritten.
                                            if (standardIndices.Contains(BasketNameTxt))
                                            {
                                                ReplyTxt = Strings.duplicateKeyBasket;
                                                return;
                                            }
                                            else if (MasterSharedMemory.objBasketDict.ContainsKey(BasketNameTxt))
                                            {
                                                // Overwriting asks first; answering No writes
                                                // nothing.
                                                MessageBoxResult result = System.Windows.MessageBox.Show(Strings.overWriteBasket, Strings.information, MessageBoxButton.YesNo,
                                                                                     MessageBoxImage.Question);

                                                if (result == MessageBoxResult.Yes)
                                                {
                                                    // The old contents are read before the file is
                                                    // deleted and recreated, so the other baskets' rows
                                                    // can be copied back after the new ones.
                                                    string[] lines = File.ReadAllLines(csvfilepath);
                                                    File.Delete(csvfilepath);
                                                    using (StreamWriter writer1 = File.CreateText(csvfilepath))
                                                    {
                                                        if (MasterSharedMemory.objBasketDict.ContainsKey(BasketNameTxt))
                                                        {
                                                            string basketId = string.Empty;
                                                            if (MasterSharedMemory.objUserBasketDict.ContainsKey(BasketIdSelectedItem))
                                                            {
                                                                List<string> scrpList_OLD = new List<string>();
                                                                MasterSharedMemory.objUserBasketDict.TryGetValue(BasketIdSelectedItem, out scrpList_OLD);
                                                                // The source id comes from the first existing
                                                                // entry's third field, so the overwritten basket
                                                                // keeps the id it was built from; an empty entry
                                                                // list makes the [0] access throw, which the catch
                                                                // reports through ReplyTxt.
                                                                string[] array = scrpList_OLD[0].Split('_');
                                                                basketId = array[2].ToString();
                                                            }
                                                            List<string> scrpList = new List<string>();
                                                            foreach (BasketProfilingModel obj in selectedList)
                                                            {
                                                                scrpList.Add(obj.ScripCodeID.ToString() + '_' + obj.Shares + '_' + basketId + '_' + obj.percent.ToString());
                                                            }
                                                            if (MasterSharedMemory.objBasketDict.ContainsKey(BasketNameTxt))
                                                            {
                                                                List<string> updateValue1 = new List<string>();
                                                                MasterSharedMemory.objBasketDict.TryGetValue(BasketNameTxt, out updateValue1);
                                                                // TryUpdate swaps in the new list only if the stored
                                                                // value is still the one just read.
                                                                MasterSharedMemory.objBasketDict.TryUpdate(BasketNameTxt, scrpList, updateValue1);
                                                            }
                                                            if (MasterSharedMemory.objUserBasketDict.ContainsKey(BasketNameTxt))
                                                            {
                                                                List<string> updateValue2 = new List<string>();
                                                                MasterSharedMemory.objUserBasketDict.TryGetValue(BasketNameTxt, out updateValue2);
                                                                MasterSharedMemory.objUserBasketDict.TryUpdate(BasketNameTxt, scrpList, updateValue2);
                                                            }
                                                            writer1.WriteLine(Strings.basketCSVHeader);
                                                            foreach (var item in selectedList)
                                                            {
                                                                writer1.WriteLine(string.Format(Strings.basketCSVBody, BasketNameTxt, item.ScripCodeID, item.ApproxQty, item.percents, item.LTP, item.Shares, basketId));
                                                            }
                                                            if (!BasketIdCombo.Contains(BasketNameTxt))
                                                                BasketIdCombo.Add(BasketNameTxt);
                                                        }
                                                    }
                                                    // Copies back each old data row whose first column
                                                    // is not this basket, starting at index 1 to skip
                                                    // the old header, since the new header is already
                                                    // written. Each row is split on commas and its first
                                                    // seven columns rejoined, so every row needs at
                                                    // least seven columns.
                                                    using (StreamWriter writer1 = File.AppendText(csvfilepath))
                                                        for (int i = 1; i < lines.Length; i++)
                                                        {
                                                            string[] myLines = lines[i].Split(',');
                                                            if (BasketIdSelectedItem != myLines[0])
                                                            {
                                                                writer1.WriteLine(myLines[0] + "," + myLines[1] + "," + myLines[2] + "," + myLines[3] + "," + myLines[4] + "," + myLines[5] + "," + myLines[6]);
                                                            }
                                                        }
                                                }
                                            }
                                            else
                                            {
                                                ReplyTxt = Strings.duplicateKeyBasket;
                                                return;
                                            }
                                        }
                                        catch (Exception ex)
                                        {
                                            ExceptionUtility.LogError(ex);
                                            ReplyTxt = ex.Message;
                                            return;
                                        }
                                    }
                                    else
                                    {
                                        try
                                        {
                                            // The file is opened for appending before the name
                                            // checks, so a rejected name leaves its contents as
                                            // they were. No header is written here because the
                                            // file already has one.
                                            using (StreamWriter writer1 = File.AppendText(csvfilepath))
                                            {
                                                if (standardIndices.Contains(BasketNameTxt))
                                                {
                                                    ReplyTxt = Strings.duplicateKeyBasket;
                                                    return;
                                                }
                                                else if (!MasterSharedMemory.objBasketDict.ContainsKey(BasketNameTxt))
                                                {
                                                    string basketId = string.Empty;
                                                    // Copying a user basket keeps that basket's own
                                                    // source id from its first entry; copying any other
                                                    // basket uses the selected id itself, through the
                                                    // empty-id check below.
                                                    if (MasterSharedMemory.objUserBasketDict.ContainsKey(BasketIdSelectedItem))
                                                    {
                                                        List<string> scrpList_OLD = new List<string>();
                                                        MasterSharedMemory.objUserBasketDict.TryGetValue(BasketIdSelectedItem, out scrpList_OLD);
                                                        string[] array = scrpList_OLD[0].Split('_');
                                                        basketId = array[2].ToString();
                                                    }
                                                    List<string> scrpList = new List<string>();
                                                    if (string.IsNullOrEmpty(basketId))
                                                        basketId = BasketIdSelectedItem;
                                                    foreach (BasketProfilingModel obj in selectedList)
                                                    {
                                                        scrpList.Add(obj.ScripCodeID.ToString() + '_' + obj.Shares + '_' + basketId + '_' + obj.percent.ToString());
                                                    }
                                                    MasterSharedMemory.objBasketDict.TryAdd(BasketNameTxt, scrpList);
                                                    MasterSharedMemory.objUserBasketDict.TryAdd(BasketNameTxt, scrpList);
                                                    foreach (BasketProfilingModel obj in selectedList)
                                                    {
                                                        writer1.WriteLine(string.Format(Strings.basketCSVBody, BasketNameTxt, obj.ScripCodeID, obj.ApproxQty, obj.percents, obj.LTP, obj.Shares, basketId));
                                                    }
                                                    if (!BasketIdCombo.Contains(BasketNameTxt))
                                                        BasketIdCombo.Add(BasketNameTxt);
                                                    // On this path combo additions are guarded by
                                                    // Contains, so a name is not listed twice.
                                                    if (BasketOrderEntryVM._getInstance != null)
                                                        if (!BasketOrderEntryVM.GetInstance.BasketIdCombo.Contains(BasketNameTxt))
                                                            BasketOrderEntryVM.GetInstance.BasketIdCombo.Add(BasketNameTxt);
                                                }
                                                else
                                                {
                                                    ReplyTxt = Strings.duplicateKeyBasket;
                                                    return;
                                                }
                                            }
                                        }
                                        catch (Exception ex)
                                        {
                                            ExceptionUtility.LogError(ex);
                                            ReplyTxt = ex.Message;
                                            return;
                                        }
                                    }
                                }
                                // This success message follows only the paths that completed
                                // without an exception.
                                System.Windows.MessageBox.Show(Strings.successMessage + csvfilepath, Strings.information, MessageBoxButton.OK, MessageBoxImage.Asterisk);
                                // Clearing the name means a second click fails the name check
                                // instead of saving the same basket again.
                                BasketNameTxt = string.Empty;
                            }
                            else
                            {
                                ReplyTxt = Strings.basketWarning;
                            }
                        }
                    }
                    else
                    {
                        ReplyTxt = Strings.WarningText1;
                    }
                }
            }
            else
            {
                // The error reports the excess over 100: a total of 102.5 reports 2.5.
                double value = TotalWeightTxt - 100;
                ReplyTxt = Strings.percentageError + value.ToString();
            }
        }

        #region EditWeightage
        /// <summary>
        /// Applies a typed percent to the selected row. The text must be non-blank and pass
        /// Validations.ValidateWeightage, and a row must be selected; each failure sets a message.
        /// The value is truncated to four places, so 12.345678 becomes 12.3456, and the edit mode
        /// of CalculationMethod then resizes just that row and the total.
        /// </summary>
        private void EditWeightageBtn1()
        {
            try
            {
                if (selectedList != null)
                {
                    if (!string.IsNullOrEmpty(EditWeightTxt) && !string.IsNullOrWhiteSpace(EditWeightTxt))
                    {
                        string strResult = string.Empty;
                        string strErrorMsg = string.Empty;
                        bool IsValid = Validations.ValidateWeightage(EditWeightTxt, ref strErrorMsg);
                        if (IsValid)
                        {
                            if (SelectedGridItem != null)
                            {
                                string truncatedWeight = TruncateAtWhole(Convert.ToDouble(EditWeightTxt), 4);
                                SelectedGridItem.percent = Convert.ToDouble(truncatedWeight);
                                SelectedGridItem.percents = SelectedGridItem.percent.ToString() + "%";
                                // IndexOf finds the very object held in SelectedGridItem, so this
                                // block writes its fields again; percent1 is the only field set
                                // here that was not set above.
                                int index = selectedList.IndexOf(SelectedGridItem);
                                if (index != -1)
                                {
                                    selectedList[index].percents = SelectedGridItem.percents;
                                    selectedList[index].percent = SelectedGridItem.percent;
                                    selectedList[index].percent1 = SelectedGridItem.percent;
                                }
                                this.CalculationMethod(selectedList, Strings.editWeight);
                            }
                            else
                            {
                                ReplyTxt = Strings.scripError;
                                return;
                            }
                        }
                        else
                        {
                            ReplyTxt = strErrorMsg;
                            return;
                        }
                    }
                    else
                    {
                        ReplyTxt = Strings.editWeight1;
                        return;
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
        }
        #endregion

        /// <summary>
        /// Loads the chosen basket's scrips into BasketList and starts a fresh build: selectedList
        /// is replaced, the staging list emptied and the toggle pair reset. Only the first two
        /// underscore fields of each entry, ScripCodeID and Shares, are used. Weight texts and the
        /// count are reset after the try block even when loading fails.
        /// </summary>
        private void LoadBasketScrips()
        {
            try
            {
                ReplyTxt = string.Empty;
                BasketList = new ObservableCollection<BasketProfilingModel>();
                selectedList = new ObservableCollection<BasketProfilingModel>();
                selectedListTemp.Clear();
                if (IsSelectAllVisible != Visibility.Visible.ToString())
                {
                    IsDeselectVisible = Visibility.Hidden.ToString();
                    IsSelectAllVisible = Visibility.Visible.ToString();
                }
                BasketProfiling Basket = System.Windows.Application.Current.Windows.OfType<BasketProfiling>().FirstOrDefault();
                // basketTable's ItemsSource is cleared first and set to the filled collection at
                // the end.
                Basket.basketTable.ItemsSource = null;
                // The indexer throws when the id has no entry in objBasketDict; the exception is
                // logged and the table stays empty.
                List<string> scrpList = MasterSharedMemory.objBasketDict[BasketIdSelectedItem];
                List<string> userscrpList = scrpList?.ToList();
                foreach (string bPM in userscrpList)
                {
                    BasketProfilingModel memdata = new BasketProfilingModel();
                    string[] strArray = bPM.Split('_');
                    memdata.ScripCodeID = strArray[0].ToString();
                    memdata.Shares = strArray[1].ToString();
                    BasketList.Add(memdata);
                }
                Basket.basketTable.ItemsSource = BasketList;
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            EditWeightTxt = string.Empty;
            TotalWeightTxt = 0;
            DisplayTotalScripCount();
        }

        /// <summary>
        /// Selects every item of the ListBox passed as the command parameter and stages each basket
        /// scrip with its current price, leaving out scrips whose price is not positive. With an
        /// empty BasketList it only shows an error box. The parameter must be a ListBox, since the
        /// cast result is used without a check.
        /// </summary>
        private void ShowBasketIds(object param)
        {
            ReplyTxt = string.Empty;
            MainWindowVM.isRequestFromBasket = true;
            MainWindowVM.isRequestFromBatch = false;
            CommonFunctions.BasketProfRequestCount = 0;
            if (BasketList.Count == 0)
            {
                System.Windows.MessageBox.Show(Strings.noBasketError, Strings.prompt, MessageBoxButton.OK, System.Windows.MessageBoxImage.Hand);
            }
            else
            {
                ListBox lstBox = param as ListBox;
                lstBox.SelectAll();
                lstBox.Focus();
                // The two label texts are swapped relative to their startup values.
                IsDeselectVisible = Strings.selectAll;
                IsSelectAllVisible = Strings.deselectAll;
                List<int> requestedScripCodes = new List<int>();
                foreach (BasketProfilingModel obj in BasketList)
                {
                    BasketProfilingModel objTemp = new BasketProfilingModel();
                    objTemp.ScripCodeID = obj.ScripCodeID;
                    objTemp.ScripCode = CommonFunctions.GetScripCodeFromScripID(objTemp.ScripCodeID);
                    string segment_ = CommonFunctions.GetSegmentID(objTemp.ScripCode);
                    int decimal_ = CommonFunctions.GetDecimal(Convert.ToInt32(objTemp.ScripCode), ConstantKeys.ltp, segment_);
                    long ltp = CommonFunctions.GetPrice(objTemp.ScripCode);
                    objTemp.LTPInPa = ltp;
                    objTemp.LTP = CommonFunctions.DisplayPriceInStringFormat(objTemp.LTPInPa, decimal_);
                    objTemp.Shares = obj.Shares;
                    string uniqueKey = string.Format(Strings.uniqueKeyFormat, BasketIdSelectedItem, obj.ScripCodeID);
                    objTemp.UniqueKey = uniqueKey;
                    requestedScripCodes.Add(Convert.ToInt32(objTemp.ScripCode));
                    if (Convert.ToDecimal(objTemp.LTP) > 0)
                        selectedListTemp.Add(objTemp);
                }
                MainWindowVM.isRequestFromBasket = false;
                MainWindowVM.isRequestFromBatch = false;
            }
        }

        /// <summary>
        /// Unselects the ListBox given as parameter, restores the startup labels and empties the
        /// staging list; the basket itself is untouched.
        /// </summary>
        private void DeselectAllBtn(object param)
        {
            ReplyTxt = string.Empty;
            IsSelectAllVisible = Strings.deselectAll;
            ListBox lstBox = param as ListBox;
            lstBox.UnselectAll();
            lstBox.Focus();
            IsSelectAllVisible = Strings.selectAll;
            IsDeselectVisible = Strings.deselectAll;
            tempSelectedList.Clear();
        }

        /// <summary>
        /// Rebuilds the id list from trimmed, distinct Basket_Id values returned by
        /// selectBasketQuery on the Capital segment database, then every key of objUserBasketDict.
        /// Database ids are copied into standardIndices before user names are appended, which is
        /// how saving tells them apart. Query errors are logged and ids read so far are kept.
        /// Selecting the first id at the end loads its scrips, so the combo must not be empty.
        /// </summary>
        private void LoadBasketIds()
        {
            BasketIdCombo = new ObservableCollection<string>();
            StandardIndices = new List<string>();
            DataAccessLayer dataAccessLayer = new DataAccessLayer();
            dataAccessLayer.Connect((int)SegmentType.Capital);
            try
            {
                dataAccessLayer.OpenConnection((int)SegmentType.Capital);
                string strSql = Strings.selectBasketQuery;
                SQLiteDataReader reader = dataAccessLayer.ExecuteDataReader((int)SegmentType.Capital, strSql, CommandType.Text, null);

                while (reader.Read())
                {
                    if (reader[ConstantKeys.Basket_Id] != string.Empty)
                    {
                        if (!BasketIdCombo.Contains(reader[ConstantKeys.Basket_Id]?.ToString().Trim()))
                            BasketIdCombo.Add(reader[ConstantKeys.Basket_Id]?.ToString().Trim());
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            if (BasketIdCombo != null && BasketIdCombo.Count > 0)
            {
                foreach (string item in BasketIdCombo)
                {
                    standardIndices.Add(item);
                }
            }
            // User basket keys are appended after the database ids without a duplicate check.
            foreach (KeyValuePair<string, List<string>> kvPair in MasterSharedMemory.objUserBasketDict)
            {
                BasketIdCombo.Add(kvPair.Key);
            }
            BasketIdSelectedItem = BasketIdCombo[0];
        }
    }
}
