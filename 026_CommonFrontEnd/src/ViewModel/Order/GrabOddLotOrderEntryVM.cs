/*
 * Runs the window that lists odd-lot buy and sell orders for one scrip of the ZALVITRO master and
 * hands a chosen order to the odd-lot order entry window, through one shared instance. The scrip
 * can be picked by symbol or by code: each setter calls UpdateWindowFields to update the other,
 * and a real change of code clears both order grids and records the code in UtilityOrderDetails.
 * Refresh empties the buy and sell memories on MainWindowVM and sends a member query for the
 * scrip, while the Fill methods copy those memories into the grid collections. Selecting a row in
 * one grid clears the other side's selection and copies the row's id, rate and quantity into
 * shared fields. The grab commands pass those fields on to OddLotOrderEntryVM before showing the
 * entry window. The constructor needs a loaded, non-empty master dictionary, because it selects
 * the first entry of each list.
 */
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View;
using CommonFrontEnd.View.Order;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace CommonFrontEnd.ViewModel.Order
{
    // The member query sender under another name.
    using ExecuteMessageBroker = CommonFrontEnd.Utility.MemberQuery;
    // The login session (MarketWatch.Shared.SessionData) read under another name.
    using GlobalOrderRelated = MarketWatch.Shared.SessionData;
    public class GrabOddLotOrderEntryVM : BaseViewModel
    {
        /// <summary>
        /// Backing field of the lazily created shared instance. The constructor finds, creates and
        /// hides WPF windows, so the first read of GetInsatance has to happen on the UI thread.
        /// </summary>
        private static GrabOddLotOrderEntryVM _GetInsatance;

        /// <summary>
        /// One shared instance, created on first access. The constructor reads the ZALVITRO master
        /// dictionary, so it must already be loaded by then.
        /// </summary>
        public static GrabOddLotOrderEntryVM GetInsatance
        {
            get { 
                if (_GetInsatance == null)
                    _GetInsatance = new GrabOddLotOrderEntryVM();
                return _GetInsatance; 
            }
        }

        #region Properties



        /// <summary>
        /// Symbols (ScripId) of every ZALVITRO master entry, in the dictionary's value order; it is
        /// built once, in the constructor.
        /// </summary>
        private ObservableCollection<string> _ScripSymLst;

        public ObservableCollection<string> ScripSymLst
        {
            get { return _ScripSymLst; }
            set {
                _ScripSymLst = value;
                NotifyPropertyChanged(Text.ScripSymLst);
            }
        }

        /// <summary>
        /// Scrip codes of the same master entries, as strings and in the same order as ScripSymLst,
        /// so index 0 of both lists is the same scrip.
        /// </summary>
        private ObservableCollection<string> _ScripCodeLst;

        public ObservableCollection<string> ScripCodeLst
        {
            get { return _ScripCodeLst; }
            set {
                _ScripCodeLst = value;
                NotifyPropertyChanged(Text.ScripCodeLst);
            }
        }

        private ObservableCollection<string> _ScripIdCollection = new ObservableCollection<string>();

        public ObservableCollection<string> ScripIdCollection
        {
            get { return _ScripIdCollection; }
            set { _ScripIdCollection = value;
                NotifyPropertyChanged(Text.ScripIdCollection);
            }
        }

        /// <summary>
        /// Rate text of the selected buy row: its Price divided by 100, then formatted.
        /// UnBindDataGrid empties it when the buy selection becomes null.
        /// </summary>
        private string _BidRate;

        public string BidRate
        {
            get { return _BidRate; }
            set {_BidRate = value;
                NotifyPropertyChanged(Text.BidRate);
            }
        }

        /// <summary>
        /// Original quantity of the selected buy row as text; it is empty while no buy row is
        /// selected.
        /// </summary>
        private string _BidQty;

        public string BidQty
        {
            get { return _BidQty; }
            set { _BidQty = value; 
                NotifyPropertyChanged(Text.BidQty);
            }
        }

        private string _Group;

        public string Group
        {
            get { return _Group; }
            set {_Group = value;
                NotifyPropertyChanged(Text.Group);
            }
        }

        private string _ReplyTxt;

        public string ReplyTxt
        {
            get { return _ReplyTxt; }
            set {_ReplyTxt = value;
                NotifyPropertyChanged(Text.ReplyTxt);
            }
        }

        /// <summary>
        /// Order id of the selected sell row; UnBindSellDataGrid empties it, together with the
        /// offer rate and quantity.
        /// </summary>
        private string _OrderIdSell;

        public string OrderIdSell
        {
            get { return _OrderIdSell; }
            set {_OrderIdSell = value; 
                NotifyPropertyChanged(Text.OrderIdSell); 
            }
        }

        private string _OfferRate;

        public string OfferRate
        {
            get { return _OfferRate; }
            set {_OfferRate = value;
                NotifyPropertyChanged(Text.OfferRate); 
            }
        }

        private string _OfferQty;

        public string OfferQty
        {
            get { return _OfferQty; }
            set {_OfferQty = value;
                NotifyPropertyChanged(Text.OfferQty); 
            }
        }

        /// <summary>
        /// Order id of the selected buy row; it is copied into UtilityOrderDetails.OrderId when
        /// that row is selected.
        /// </summary>
        private string _OrderIdBuy;

        public string OrderIdBuy
        {
            get { return _OrderIdBuy; }
            set {_OrderIdBuy = value; 
                NotifyPropertyChanged(Text.OrderIdBuy);
            }
        }


        /// <summary>
        /// Selected symbol; its setter keeps SelectedScripCode, the scrip name and the group in
        /// step with it.
        /// </summary>
        private string _ScripSymSelected;

        public string ScripSymSelected
        {
            get { return _ScripSymSelected; }
            set {
                _ScripSymSelected = value;
                NotifyPropertyChanged(Text.ScripSymSelected);

                //get key of selected symbol
                int key = Convert.ToInt32(MasterSharedMemory.objMastertxtDictBaseZALVITRO.Where(a => a.Value.ScripId == ScripSymSelected).Select(a => a.Key).FirstOrDefault());

                // When no master entry carries the symbol, FirstOrDefault yields the default key,
                // and UpdateWindowFields then changes nothing unless that key exists in the
                // dictionary.
                int check = 1; // 1 for scripcode, 0 for Id

                // Check 1 tells UpdateWindowFields to set the code from this symbol. The code
                // setter calls back with check 0, and the equality guards in UpdateWindowFields
                // end that exchange after one round.
                UpdateWindowFields(key,check);
            }
        }

        /// <summary>
        /// Starts empty, so AuctionMemberQueryBF refuses to query until a scrip has been chosen.
        /// </summary>
        private string _SelectedScripCode = string.Empty;

        public string SelectedScripCode
        {
            get { return _SelectedScripCode; }
            set {
                // A null value is ignored and the previous code stays. Any other value has to
                // parse as an Int32, or Convert.ToInt32 throws.
                if (value != null)
                {
                    _SelectedScripCode = value;
                    NotifyPropertyChanged(Text.SelectedScripCode);
                    int key = Convert.ToInt32(SelectedScripCode);

                    int check = 0;  // 1 for scripcode, 0 for Id
                    // Check 0 tells UpdateWindowFields that the key is this code, so it sets the
                    // matching symbol.
                    UpdateWindowFields(key, check);

                    //store selected scrip and delete old members
                    if (UtilityOrderDetails.OddlotScripCode != SelectedScripCode)
                    {
                        // Runs only when the code differs from the one stored in
                        // UtilityOrderDetails. Setting the same code again therefore leaves the
                        // grids filled, while a new scrip drops the rows of the old one.
                        UpdateOddLotScrip_SelectionChange(value);
                        OddLotBuyOrderCollection.Clear();
                        OddLotSellOrderCollection.Clear();
                    }
                }

            }
        }

        private string _SelectedScripName;

        public string SelectedScripName
        {
            get { return _SelectedScripName; }
            set {
                if (value != null)
                {
                    // A null value is ignored, so the last known scrip name stays on screen.
                    _SelectedScripName = value;
                    NotifyPropertyChanged(Text.SelectedScripName);
                }
            }
        }

        private OrderModel _SelectedBuyOrder;

        public OrderModel SelectedBuyOrder
        {
            get { return _SelectedBuyOrder; }
            set {
                _SelectedBuyOrder = value;
                NotifyPropertyChanged(Text.SelectedBuyOrder);
                // Refreshes the bid fields from SelectedOddLotBuyOrderCollection, not from the
                // value just stored here.
                UpdateBuyDataGrid();
            }
        }

        private OrderModel _SelectedSellOrder;

        public OrderModel SelectedSellOrder
        {
            get { return _SelectedSellOrder; }
            set {
                    _SelectedSellOrder = value;
                NotifyPropertyChanged(Text.SelectedSellOrder);
                // Refreshes the offer fields from SelectedOddLotSellOrderCollection, not from the
                // value just stored here.
                UpdateSellDataGrid();
            }
        }

        private OrderModel _GrabSelectedItem;

        public OrderModel GrabSelectedItem
        {
            get { return _GrabSelectedItem; }
            set
            {
                // Only stored and announced; nothing in this class reads it back.
                _GrabSelectedItem = value;
                NotifyPropertyChanged(Text.GrabSelectedItem);
            }
        }

        private ObservableCollection<string> _ScripCodeCollection = new ObservableCollection<string>();

        public ObservableCollection<string> ScripCodeCollection
        {
            get { return _ScripCodeCollection; }
            set { _ScripCodeCollection = value;
                NotifyPropertyChanged(Text.ScripCodeCollection);
            }
        }

        /// <summary>
        /// Buy rows shown in the grid. FillOddLotBuyOrderCollection rebuilds them, and a change of
        /// scrip code empties them.
        /// </summary>
        private ObservableCollection<OrderModel> _OddLotBuyOrderCollection = new ObservableCollection<OrderModel>();

        public ObservableCollection<OrderModel> OddLotBuyOrderCollection
        {
            get { return _OddLotBuyOrderCollection; }
            set {_OddLotBuyOrderCollection = value; 
                NotifyPropertyChanged(Text.OddLotBuyOrderCollection);
            }
        }

        /// <summary>
        /// Sell rows shown in the grid. FillOddLotSellOrderCollection rebuilds them, and a change
        /// of scrip code empties them.
        /// </summary>
        private ObservableCollection<OrderModel> _OddLotSellOrderCollection = new ObservableCollection<OrderModel>();

        public ObservableCollection<OrderModel> OddLotSellOrderCollection
        {
            get { return _OddLotSellOrderCollection; }
            set {_OddLotSellOrderCollection = value;
                NotifyPropertyChanged(Text.OddLotSellOrderCollection);
            }
        }

        private string _WindowColour = string.Empty;

        /// <summary>
        /// The colour the window is shown in: the side of the order last grabbed from it (the odd
        /// lot entry's buy or sell colour); empty for the default look.
        /// </summary>
        public string WindowColour
        {
            get { return _WindowColour; }
            set { _WindowColour = value; NotifyPropertyChanged(nameof(WindowColour)); }
        }

        /// <summary>
        /// The window is opened again from the menu or its key: the colour of an earlier grab is
        /// taken off, so it opens in the default look.
        /// </summary>
        public void SetResetTheme(object key)
        {
            WindowColour = string.Empty;
        }


        
        #endregion Properties

        #region Relay Commands

        /// <summary>
        /// AddOddLotOrder runs Grab_Order, while GrabOrders runs AddGrabOddLot.
        /// </summary>
        private RelayCommand addOddLotOrder;
        public RelayCommand AddOddLotOrder
        {
            get
            {
                return addOddLotOrder ?? (addOddLotOrder = new RelayCommand(x =>
                {
                    this.Grab_Order(x);
                }));
            }
        }

        private RelayCommand grabOrder;
        public RelayCommand GrabOrders
        {
            get
            {
                return grabOrder ?? (grabOrder = new RelayCommand(x =>
                {
                    this.AddGrabOddLot(x);
                }));
            }
        }

        /// <summary>
        /// Empties the shared order memories and sends a new member query for the selected scrip.
        /// </summary>
        private RelayCommand refreshBtn;
        public RelayCommand RefreshBtn
        {
            get
            {
                return refreshBtn ?? (refreshBtn = new RelayCommand(x =>
                {
                    this.RefreshBtnClick();
                }));
            }
        }

        private RelayCommand guidelinesClick;
        public RelayCommand GuidelinesClick
        {
            get
            {
                return guidelinesClick ?? (guidelinesClick = new RelayCommand(x =>
                {
                    this.Guidelines_Click(x);
                }));
            }
        }

        private RelayCommand selectionChangedBuy;
        public RelayCommand SelectionChangedBuy
        {
            get
            {
                return selectionChangedBuy ?? (selectionChangedBuy = new RelayCommand(x =>
                {
                    this.SelectionChanged_GridBuy(x);
                }));
            }
        }

        private RelayCommand selectionChangedSell;
        public RelayCommand SelectionChangedSell
        {
            get
            {
                return selectionChangedSell ?? (selectionChangedSell = new RelayCommand(x =>
                {
                    this.SelectionChanged_GridSell(x);
                }));
            }
        }

        private RelayCommand closeWindowsOnEscape;

        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                return closeWindowsOnEscape ?? (closeWindowsOnEscape = new RelayCommand(x =>
                {
                    this.CloseWindowsOnEsc(x);
                }));
            }
        }

        /// <summary>
        /// Hides the window rather than closing it, so the window and this shared view model can be
        /// shown again with their state. The owner is re-enabled and activated so that input goes
        /// back to it.
        /// </summary>
        private void CloseWindowsOnEsc(object obj)
        {
            GrabOddLotOrderEntry GrabOddLotOrderEntryWindow = Application.Current.Windows.OfType<GrabOddLotOrderEntry>().FirstOrDefault();

            CommonFunctions.SetWindowsLocation(GrabOddLotOrderEntryWindow);

            if (GrabOddLotOrderEntryWindow.Owner != null)
            {
                GrabOddLotOrderEntryWindow.Owner.IsEnabled = true;

                GrabOddLotOrderEntryWindow.Owner.Focus();
                GrabOddLotOrderEntryWindow.Owner.Activate();
            }

            // Takes the window out of the windows dictionary before it is hidden; Grab_Order and
            // Guidelines_Click add it back later.
            CommonFunctions.RemoveFromWindowsDict(GrabOddLotOrderEntryWindow?.Name);
            GrabOddLotOrderEntryWindow.Hide();
            MainWindowVM.FocusOnMainWindow();
        }

        /// <summary>
        /// Buy grid selection changed: the bid fields and the shared order details are filled from
        /// the new row.
        /// </summary>
        private void SelectionChanged_GridBuy(object obj)
        {
            UpdateBuyDataGrid();
        }

        /// <summary>
        /// Sell grid selection changed: the offer fields and the shared order details are filled
        /// from the new row.
        /// </summary>
        private void SelectionChanged_GridSell(object obj)
        {
            UpdateSellDataGrid();
        }


        private RelayCommand windowLoaded;

        public RelayCommand Window_Loaded
        {
            get
            {
                return windowLoaded ?? (windowLoaded = new RelayCommand(x =>
                {
                    this.OddLot_Loaded(x);
                }));
            }
        }

        #region Middle Grid

        /// <summary>
        /// To populate textblock based on selection in data grid
        /// </summary>
        public void UpdateBuyDataGrid()
        {
            // Does nothing while no buy row is selected. UnBindDataGrid has already emptied the
            // bid fields in that case.
            if (SelectedOddLotBuyOrderCollection != null)
            {
                // Setting the sell selection to null runs UnBindSellDataGrid, which empties the
                // offer fields. That setter does not call back into this method, so only one
                // side's fields are ever filled.
                SelectedOddLotSellOrderCollection = null;

                // The price is held in hundredths. For example, a Price of 12345 becomes 123.45
                // before it is formatted with StringFormatDecimal4.
                BidRate = string.Format(Text.StringFormatDecimal4, SelectedOddLotBuyOrderCollection.Price / Math.Pow(10, 2));
                BidQty = SelectedOddLotBuyOrderCollection.OriginalQty.ToString();

                OrderIdBuy = SelectedOddLotBuyOrderCollection.OrderId;
                // The rate, quantity and order id go into the shared UtilityOrderDetails, so the
                // last selected row on either side is the one those fields describe.
                UtilityOrderDetails.OrderId = OrderIdBuy;
                UtilityOrderDetails.RateOddLot = BidRate;
                UtilityOrderDetails.TotalQtyOddLot = BidQty;
            }

        }

        public void UpdateSellDataGrid()
        {
            // The mirror of UpdateBuyDataGrid: it clears the buy selection and its bid fields
            // first, then fills the offer fields.
            if (SelectedOddLotSellOrderCollection != null)
            {
                SelectedOddLotBuyOrderCollection = null;

                // The price is divided by 100 here as well; a Price of 500 shows as 5 in
                // StringFormatDecimal4.
                OfferRate = string.Format(Text.StringFormatDecimal4, SelectedOddLotSellOrderCollection.Price / Math.Pow(10, 2));
                OfferQty = SelectedOddLotSellOrderCollection.OriginalQty.ToString();

                OrderIdSell = SelectedOddLotSellOrderCollection.OrderId;
                UtilityOrderDetails.OrderId = OrderIdSell;
                UtilityOrderDetails.RateOddLot = OfferRate;
                UtilityOrderDetails.TotalQtyOddLot = OfferQty;
            }
        }

        #endregion

        #endregion End Relay Commands

        #region Methods

        /// <summary>
        /// Records the code as the current odd-lot scrip in UtilityOrderDetails. The code setter
        /// compares against this stored value before it clears the grids.
        /// </summary>
        public void UpdateOddLotScrip_SelectionChange(string Scripcode)
        {

            UtilityOrderDetails.OddlotScripCode = Scripcode;
            
            int key = Convert.ToInt32(SelectedScripCode);
        }

        /// <summary>
        /// Key is a master key, and check says what it came from. With 1 the key came from the
        /// symbol and the code is updated; with 0 the key is the code and the symbol is updated. A
        /// key missing from the master dictionary changes nothing.
        /// </summary>
        public void UpdateWindowFields(int Key, int check)
        {
            if (MasterSharedMemory.objMastertxtDictBaseZALVITRO.ContainsKey(Key))
            {
                var scripMaster = MasterSharedMemory.objMastertxtDictBaseZALVITRO[Key];

                if (check == 1)
                {
                    // This guard, like the one for check 0, stops the symbol and code setters from
                    // calling each other without end.
                    if (SelectedScripCode == scripMaster.ScripCode.ToString())
                        return;

                    // Setting the code runs its setter, which calls back with check 0. That call
                    // returns at the symbol guard, because the symbol already matches this entry.
                    SelectedScripCode = scripMaster.ScripCode.ToString();
                    // The name is looked up with the new code used as a master key, so this lookup
                    // relies on each entry's ScripCode being its own key.
                    SelectedScripName = MasterSharedMemory.objMastertxtDictBaseZALVITRO[Convert.ToInt64(SelectedScripCode)].ScripName;
                    // The group name for the code is fetched for the ZALVITRO exchange and the
                    // Equity segment.
                    Group = CommonFunctions.GetGroupName(Convert.ToInt64(SelectedScripCode), Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                }

                if (check == 0)
                {
                    if (ScripSymSelected == scripMaster.ScripId)
                        return;

                    // Setting the symbol runs its setter, which finds the key again and calls back
                    // with check 1. That call returns at the code guard.
                    ScripSymSelected = scripMaster.ScripId;
                    SelectedScripName = MasterSharedMemory.objMastertxtDictBaseZALVITRO[Convert.ToInt64(SelectedScripCode)].ScripName;
                    Group = CommonFunctions.GetGroupName(Convert.ToInt64(SelectedScripCode), Enumerations.Exchange.ZALVITRO, Enumerations.Segment.Equity);
                }
            }
        }

        #endregion

        #region Constructor

        /// <summary>
        /// The hidden entry window is prepared first. Selecting the first symbol then sets the
        /// code, name and group through the cascade, and the code list's first entry points at the
        /// same master entry.
        /// </summary>
        public GrabOddLotOrderEntryVM()
        {
            InitializeAddOrderEntry();
            GetItemsSource();
            OddLotScripCodeChecked();
        }

        /// <summary>
        /// Fills the symbol list and selects the first symbol. An empty master dictionary makes the
        /// index 0 read throw.
        /// </summary>
        private void GetItemsSource()
        {
            ScripSymLst = new ObservableCollection<string>();
            foreach (var ScipMaster in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values)
            {
                ScripSymLst.Add(ScipMaster.ScripId);
            }

            //loading data on window open
            ScripSymSelected = ScripSymLst[0];
        }

        /// <summary>
        /// Fills the code list and selects its first code, which is the same master entry the
        /// symbol list selected. The setter's guards therefore make no further change, and the name
        /// is written again from that code.
        /// </summary>
        private void OddLotScripCodeChecked()
        {
            ScripCodeLst = new ObservableCollection<string>();
            foreach (var ScipMaster in MasterSharedMemory.objMastertxtDictBaseZALVITRO.Values)
            {
                ScripCodeLst.Add(ScipMaster.ScripCode.ToString());
            }
            //loading data on window open
            SelectedScripCode = ScripCodeLst[0];

            // The selected code is read back as a master key, so every code in the list must be a
            // key of objMastertxtDictBaseZALVITRO.
            SelectedScripName = MasterSharedMemory.objMastertxtDictBaseZALVITRO[Convert.ToInt64(SelectedScripCode)].ScripName;
        }

        #endregion

        #region Collections/Properties


        /// <summary>
        /// Buy row bound to the grid selection. Null empties the bid fields through UnBindDataGrid;
        /// a non-null row fills nothing by itself until UpdateBuyDataGrid runs.
        /// </summary>
        private OrderModel _SelectedOddLotBuyOrderCollection;

        public OrderModel SelectedOddLotBuyOrderCollection
        {
        
            get { return _SelectedOddLotBuyOrderCollection; }
            set {
                _SelectedOddLotBuyOrderCollection = value;
                NotifyPropertyChanged(Text.SelectedOddLotBuyOrderCollection);
                if (_SelectedOddLotBuyOrderCollection == null)
                    UnBindDataGrid();

                
            }
        }

        /// <summary>
        /// Clears the three bid fields. The shared UtilityOrderDetails values are left as they
        /// were.
        /// </summary>
        private void UnBindDataGrid()
        {
            OrderIdBuy = string.Empty;
            BidQty = string.Empty;
            BidRate = string.Empty;
        }

        private OrderModel _SelectedOddLotSellOrderCollection;

        /// <summary>
        /// Sell row bound to the grid selection. Null empties the offer fields through
        /// UnBindSellDataGrid.
        /// </summary>
        public OrderModel SelectedOddLotSellOrderCollection
        {
            get { return _SelectedOddLotSellOrderCollection; }
            set {
                _SelectedOddLotSellOrderCollection = value;
                NotifyPropertyChanged(Text.SelectedOddLotSellOrderCollection);
                if (_SelectedOddLotSellOrderCollection == null)
                    UnBindSellDataGrid();
            }
        }

        /// <summary>
        /// Clears the three offer fields. The shared UtilityOrderDetails values are left as they
        /// were.
        /// </summary>
        private void UnBindSellDataGrid()
        {
            OrderIdSell = string.Empty;
            OfferQty = string.Empty;
            OfferRate = string.Empty;
        }
        #endregion

        #region Methods

        #region Fill collection with dictionaries
        /// <summary>
        /// Rebuilds the sell grid from MainWindowVM.OddLotSellOrderMemory. Each row is a new
        /// OrderModel that takes the memory entry's id, price, quantity and type, so changing a
        /// grid row does not touch the memory.
        /// </summary>
        public void FillOddLotSellOrderCollection()
        {
            // Cleared first, so calling the method again replaces the rows instead of adding
            // duplicates; an empty memory leaves an empty grid.
            OddLotSellOrderCollection.Clear();
            if (MainWindowVM.OddLotSellOrderMemory.Count > 0)
            {
                foreach (KeyValuePair<string, OrderModel> entry in
                    MainWindowVM.OddLotSellOrderMemory)
                {
                    OrderModel orderModel = new OrderModel();

                    orderModel.OrderId = entry.Value.OrderId;

                    orderModel.Price = entry.Value.Price;
                    // PriceS is the display text of Price: hundredths turned into units, so 250
                    // becomes 2.5 before formatting.
                    orderModel.PriceS = string.Format(Text.StringFormatDecimal4, orderModel.Price / Math.Pow(10, 2));
                    
                    orderModel.OriginalQty = entry.Value.OriginalQty;
                    orderModel.OrderType = entry.Value.OrderType;
                    // Every sell row gets Text.Selected as its indicator, while buy rows get
                    // Text.BuyOrder.
                    orderModel.BuySellIndicator = Text.Selected;

                    OddLotSellOrderCollection.Add(orderModel);
                }
            }
        }

        /// <summary>
        /// Rebuilds the buy grid from MainWindowVM.OddLotBuyOrderMemory in the same way, as new
        /// OrderModel objects in the memory's enumeration order.
        /// </summary>
        public void FillOddLotBuyOrderCollection()
        {
            OddLotBuyOrderCollection.Clear();
            if (MainWindowVM.OddLotBuyOrderMemory.Count > 0)
            {
                foreach (KeyValuePair<string, OrderModel> entry in
                    MainWindowVM.OddLotBuyOrderMemory)
                {
                    OrderModel orderModel = new OrderModel();

                    orderModel.OrderId = entry.Value.OrderId;

                    int decimalValue = CommonFunctions.GetDecimal(Convert.ToInt32(orderModel.ScripCode), Text.NSECM, CommonFunctions.GetSegmentID(orderModel.ScripCode));

                    orderModel.Price = entry.Value.Price;
                    // Same display rule as the sell rows: Price in hundredths, shown divided by
                    // 100.
                    orderModel.PriceS = string.Format(Text.StringFormatDecimal4, orderModel.Price / Math.Pow(10, 2));

                    orderModel.OriginalQty = entry.Value.OriginalQty;

                    orderModel.OrderType = entry.Value.OrderType;

                    orderModel.BuySellIndicator = Text.BuyOrder;

                    OddLotBuyOrderCollection.Add(orderModel);

                }
            }
        }
        #endregion

        /// <summary>
        /// Both memories are emptied before the query is sent, so the previous contents are gone
        /// whether or not the query succeeds.
        /// </summary>
        public void RefreshBtnClick()
        {
            MainWindowVM.OddLotBuyOrderMemory.Clear();
            MainWindowVM.OddLotSellOrderMemory.Clear();

            AuctionMemberQueryBF();
        }

        /// <summary>
        /// Opens the odd-lot entry window on the buy side and hands obj to its SetOrderDetails.
        /// This runs only for a logged-in user whose role is Trader; otherwise nothing happens.
        /// </summary>
        private void Grab_Order(object obj)
        {

            try
            {
                if (GlobalOrderRelated.GETInstance.Role == Enumerations.Role.Trader.ToString())
                {
                    if (GlobalOrderRelated.GETInstance.IsLoggedIN)
                    {
                        GrabOddLotOrderEntry GrabOddLotOrderEntryWindow = Application.Current.Windows.OfType<GrabOddLotOrderEntry>().FirstOrDefault();

                        if (GrabOddLotOrderEntryWindow != null)
                        {
                            // The grab window is removed from the windows dictionary and added
                            // again.
                            CommonFunctions.RemoveFromWindowsDict(GrabOddLotOrderEntryWindow?.Name);
                            CommonFunctions.AddInWindowsDict(GrabOddLotOrderEntryWindow);
                        }

                        // The buy side is set on the shared entry view model before the window is
                        // shown.
                        OddLotOrderEntryVM.GetInstance.BuyChecked = true;

                        OddLotOrderEntry OddLotOrderEntryWindow = Application.Current.Windows.OfType<OddLotOrderEntry>().FirstOrDefault();

                        CommonFunctions.GetWindowsLocation(OddLotOrderEntryWindow);

                        if (OddLotOrderEntryWindow != null)
                        {
                            OddLotOrderEntryWindow.Owner = System.Windows.Application.Current.MainWindow;

                            CommonFunctions.GetWindowsLocation(OddLotOrderEntryWindow);

                            OddLotOrderEntryWindow.Show();
                            ((OddLotOrderEntryVM)OddLotOrderEntryWindow.DataContext).SetOrderDetails(obj);
                            OddLotOrderEntryWindow.Focus();
                            // A volume left from an earlier entry is cleared, together with both
                            // dark fields, so the new entry starts from empty boxes.
                            if (!string.IsNullOrEmpty(OddLotOrderEntryWindow.SetVolTxtBox.Text))
                            {
                                OddLotOrderEntryWindow.DarkSetRateTxtBox.Text = string.Empty;
                                OddLotOrderEntryWindow.DarkSetVolTxtBox.Text = string.Empty;
                                OddLotOrderEntryWindow.SetVolTxtBox.Text = string.Empty;
                            }
                        }
                        else
                        {
                            // No entry window is open, so a new one is created, owned by the main
                            // window and shown in the same way.
                            OddLotOrderEntryWindow = new OddLotOrderEntry();
                            OddLotOrderEntryWindow.Owner = System.Windows.Application.Current.MainWindow;
                            CommonFunctions.GetWindowsLocation(OddLotOrderEntryWindow);

                            OddLotOrderEntryWindow.Activate();
                            OddLotOrderEntryWindow.Show();
                            ((OddLotOrderEntryVM)OddLotOrderEntryWindow.DataContext).SetOrderDetails(obj);
                            if (!string.IsNullOrEmpty(OddLotOrderEntryWindow.SetVolTxtBox.Text))
                            {
                                OddLotOrderEntryWindow.DarkSetRateTxtBox.Text = string.Empty;
                                OddLotOrderEntryWindow.DarkSetVolTxtBox.Text = string.Empty;
                                OddLotOrderEntryWindow.SetVolTxtBox.Text = string.Empty;
                            }
                        }

                        // The entry window is registered again in the windows dictionary under its
                        // current name.
                        CommonFunctions.RemoveFromWindowsDict(OddLotOrderEntryWindow?.Name);
                        CommonFunctions.AddInWindowsDict(OddLotOrderEntryWindow);
                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception is logged and swallowed, so a window may stay half set up.
                ExceptionUtility.LogError(ex, -1, Text.DynamicResourceNotFoundException);
            }
        }

        /// <summary>
        /// Shows the help window, owned by the grab window so it stays above it. A new help window
        /// gets a null owner when no grab window is open.
        /// </summary>
        private void Guidelines_Click(object obj)
        {
            HelpGuidelines HelpGuidelinesWindow = Application.Current.Windows.OfType<HelpGuidelines>().FirstOrDefault();
            GrabOddLotOrderEntry GrabOddLotOrderEntryWindow = Application.Current.Windows.OfType<GrabOddLotOrderEntry>().FirstOrDefault();

            if (GrabOddLotOrderEntryWindow != null)
            {
                // The grab window is re-registered before the help window opens, in the same way
                // as in Grab_Order.
                CommonFunctions.RemoveFromWindowsDict(GrabOddLotOrderEntryWindow?.Name);
                CommonFunctions.AddInWindowsDict(GrabOddLotOrderEntryWindow);
            }

            if (HelpGuidelinesWindow != null)
            {
                if (GrabOddLotOrderEntryWindow != null)
                    HelpGuidelinesWindow.Owner = GrabOddLotOrderEntryWindow;

                CommonFunctions.GetWindowsLocation(HelpGuidelinesWindow);
                HelpGuidelinesWindow.Show();
                HelpGuidelinesWindow.Focus();
            }
            else
            {
                HelpGuidelinesWindow = new HelpGuidelines();
                HelpGuidelinesWindow.Owner = GrabOddLotOrderEntryWindow;
                CommonFunctions.GetWindowsLocation(HelpGuidelinesWindow);

                HelpGuidelinesWindow.Activate();
                HelpGuidelinesWindow.Show();
            }

            // The help window is registered in the windows dictionary, whether it was found or
            // newly created.
            CommonFunctions.RemoveFromWindowsDict(HelpGuidelinesWindow?.Name);
            CommonFunctions.AddInWindowsDict(HelpGuidelinesWindow);
        }

        /// <summary>
        /// Pre-fills the entry view model with the side opposite to the selected row: a buy row
        /// sets SellChecked and the buy row's id, rate and quantity, while a sell row sets
        /// BuyChecked. If neither row is selected, no side or values are set.
        /// </summary>
        private void AddGrabOddLot(object obj)
        {
            try
            {
                if (GlobalOrderRelated.GETInstance.Role == Enumerations.Role.Trader.ToString())
                {
                    if (SelectedOddLotBuyOrderCollection != null && !string.IsNullOrEmpty(SelectedOddLotBuyOrderCollection.ToString()))
                    {
                        OddLotOrderEntryVM.GetInstance.SellChecked = true;
                        OddLotOrderEntryVM.GetInstance.OrderId = OrderIdBuy;
                        OddLotOrderEntryVM.GetInstance.RateOddLot = BidRate;
                        OddLotOrderEntryVM.GetInstance.TotalQtyOddLot = BidQty;
                    }
                    else if (SelectedOddLotSellOrderCollection != null && !string.IsNullOrEmpty(SelectedOddLotSellOrderCollection.ToString()))
                    {
                        OddLotOrderEntryVM.GetInstance.OrderId = OrderIdSell;
                        OddLotOrderEntryVM.GetInstance.RateOddLot = OfferRate;
                        OddLotOrderEntryVM.GetInstance.TotalQtyOddLot = OfferQty;
                        OddLotOrderEntryVM.GetInstance.BuyChecked = true;
                    }
                    // Unlike the side setup above, the window itself opens only while the session
                    // is logged in.
                    if (GlobalOrderRelated.GETInstance.IsLoggedIN)
                    {
                        //get key of selected symbol
                        int key = Convert.ToInt32(MasterSharedMemory.objMastertxtDictBaseZALVITRO.Where(a => a.Value.ScripId == ScripSymSelected).Select(a => a.Key).FirstOrDefault());

                        //added for the case where user press F1 key and last filled values not refreshed in Matchweep
                        int check = 1; // 1 for scripcode, 0 for Id

                        // Check 1 again re-syncs the code, name and group with the current symbol,
                        // and returns at once when they already match.
                        UpdateWindowFields(key, check);

                        GrabOddLotOrderEntry GrabOddLotOrderEntryWindow = Application.Current.Windows.OfType<GrabOddLotOrderEntry>().FirstOrDefault();

                        if (GrabOddLotOrderEntryWindow != null)
                        {
                            CommonFunctions.RemoveFromWindowsDict(GrabOddLotOrderEntryWindow?.Name);
                            CommonFunctions.AddInWindowsDict(GrabOddLotOrderEntryWindow);
                        }

                        OddLotOrderEntry OddLotOrderEntryWindow = Application.Current.Windows.OfType<OddLotOrderEntry>().FirstOrDefault();

                        // An open entry window is reused: it is shown, given obj, and its side tab
                        // and focus are set.
                        if (OddLotOrderEntryWindow != null)
                        {
                            OddLotOrderEntryWindow.Owner = System.Windows.Application.Current.MainWindow;
                            OddLotOrderEntryWindow.Show();
                            ((OddLotOrderEntryVM)OddLotOrderEntryWindow.DataContext).SetOrderDetails(obj);
                            OddLotOrderEntryWindow.Focus();

                            // To set focus on tabs based on selection
                            ChnageTabFocus(OddLotOrderEntryWindow);
                        }
                        else
                        {
                            // Otherwise a new entry window is created, owned by the main window
                            // and set up in the same way.
                            OddLotOrderEntryWindow = new OddLotOrderEntry();
                            OddLotOrderEntryWindow.Owner = System.Windows.Application.Current.MainWindow;
                            OddLotOrderEntryWindow.Activate();
                            OddLotOrderEntryWindow.Show();
                            ((OddLotOrderEntryVM)OddLotOrderEntryWindow.DataContext).SetOrderDetails(obj);

                            ChnageTabFocus(OddLotOrderEntryWindow);
                        }

                        if (OddLotOrderEntryWindow != null)
                        {
                            CommonFunctions.RemoveFromWindowsDict(OddLotOrderEntryWindow?.Name);
                            CommonFunctions.AddInWindowsDict(OddLotOrderEntryWindow);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex, -1, Text.DynamicResourceNotFoundException);
            }
        }

        // To set focus on tabs based on selection
        private void ChnageTabFocus(OddLotOrderEntry obj)
        {
            if (SelectedOddLotBuyOrderCollection != null && !string.IsNullOrEmpty(SelectedOddLotBuyOrderCollection.ToString()))
            {
                OddLotOrderEntryVM.GetInstance.SellChecked = true;
                if (obj != null)
                    obj.DarkSetRateTxtBox.Focus();
            }
            else if (SelectedOddLotSellOrderCollection != null && !string.IsNullOrEmpty(SelectedOddLotSellOrderCollection.ToString()))
            {
                OddLotOrderEntryVM.GetInstance.BuyChecked = true;
                if (obj != null)
                    obj.DarkSetRateTxtBox.Focus();
            }
        }

        /// <summary>
        /// Makes sure one entry window, owned by the main window, exists and is hidden, so the grab
        /// commands find it later.
        /// </summary>
        private void InitializeAddOrderEntry()
        {
            OddLotOrderEntry OddLotOrderEntryWindow = Application.Current.Windows.OfType<OddLotOrderEntry>().FirstOrDefault();

            if (OddLotOrderEntryWindow != null)
            {
                OddLotOrderEntryWindow.Hide();
                OddLotOrderEntryWindow.Focus();
            }
            else
            {
                OddLotOrderEntryWindow = new OddLotOrderEntry();
                OddLotOrderEntryWindow.Owner = System.Windows.Application.Current.MainWindow;
                OddLotOrderEntryWindow.Activate();
                OddLotOrderEntryWindow.Hide();
            }
        }

        /// <summary>
        /// Sends an odd-lot member query for the selected code. With no code selected, the user
        /// gets a message box instead.
        /// </summary>
        public void AuctionMemberQueryBF()
        {
            if (!string.IsNullOrEmpty(SelectedScripCode))
            {
                EOddLotQueryRequestMemQuery oEOddLotQueryRequestMemQuery = CreateMemberQueryRequest();

                ExecuteMessageBroker oExecuteMessageBroker = new ExecuteMessageBroker(new MemberQuery());

                oExecuteMessageBroker.MemberQueryBroker(oEOddLotQueryRequestMemQuery);
            }
            else
            {
                MessageBox.Show(Text.PleaseSelectScripCode, Text.Message, MessageBoxButton.OK, MessageBoxImage.Hand);
            }

        }

        /// <summary>
        /// The request carries the selected code as an Int32, so a non-numeric code throws here.
        /// The message tag goes into both tag fields, and UpperLmtQty_l is fixed at 1.
        /// </summary>
        public EOddLotQueryRequestMemQuery CreateMemberQueryRequest()
        {
            EOddLotQueryRequestMemQuery oEOddLotQueryRequestMemQuery = new EOddLotQueryRequestMemQuery();

            oEOddLotQueryRequestMemQuery.ScripCode_l = Convert.ToInt32(SelectedScripCode);
            oEOddLotQueryRequestMemQuery.MessageTag = 20010;
            oEOddLotQueryRequestMemQuery.MsgTag_l = 20010;
            oEOddLotQueryRequestMemQuery.UpperLmtQty_l = 1;

            return oEOddLotQueryRequestMemQuery;
        }

        /// <summary>
        /// The command parameter has to be the GrabOddLotOrderEntry window; any other value makes
        /// the cast null, and the first Focus call throws.
        /// </summary>
        private void OddLot_Loaded(object obj)
        {
            GrabOddLotOrderEntry oGrabOddLotOrderEntry = obj as GrabOddLotOrderEntry;

            oGrabOddLotOrderEntry.ScripSymSelect.Focus();
            // The editable text box inside each combo box template is found by the name
            // Text.TextValue. If the template has no such part, that box is skipped.
            TextBox t = (TextBox)oGrabOddLotOrderEntry.ScripSymSelect.Template.FindName(Text.TextValue, oGrabOddLotOrderEntry.ScripSymSelect);
            if (t != null)
            {
                t.CharacterCasing = CharacterCasing.Upper;
                // Both boxes upper-case what is typed and check it when they lose keyboard focus.
                t.LostKeyboardFocus += new KeyboardFocusChangedEventHandler(ScripSymbolHandler);
            }
            t = (TextBox)oGrabOddLotOrderEntry.ScripCodeSelected.Template.FindName(Text.TextValue, oGrabOddLotOrderEntry.ScripCodeSelected);
            if (t != null)
            {
                t.CharacterCasing = CharacterCasing.Upper;
                t.LostKeyboardFocus += new KeyboardFocusChangedEventHandler(ScripSymbolHandler);
            }
           
        }

        /// <summary>
        /// Checks text typed into one of the two combo boxes when it loses focus, and writes back
        /// either the accepted value or the current one. The box is told apart by the name of its
        /// templated parent.
        /// </summary>
        private void ScripSymbolHandler(object sender, RoutedEventArgs e)
        {
            TextBox textbox = (System.Windows.Controls.TextBox)sender;
            String textboxname;
            int key = 0;
            if (((System.Windows.FrameworkElement)((System.Windows.Controls.TextBox)sender).TemplatedParent).Name == nameof(GrabOddLotOrderEntry.ScripSymSelect))
            {
                textboxname = textbox.Text;
                // Only text that differs from the current symbol is checked.
                if(textboxname != ScripSymSelected)
                {

                    // A symbol known to objScripMasterDictMap is selected. The setter then finds
                    // its key in the ZALVITRO master, which may not contain it.
                    if (MasterSharedMemory.objScripMasterDictMap.ContainsKey(textboxname))
                        ScripSymSelected = textboxname;
                    else
                    {
                        // An unknown symbol falls back to the current code's ScripId from
                        // objScripMasterDictAll, or to the Text.DynamicResourceNotFoundException
                        // text if that code is missing too.
                        key = Convert.ToInt32(SelectedScripCode);
                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(key))
                            textboxname = MasterSharedMemory.objScripMasterDictAll[key].ScripId;
                        else
                            textboxname = Text.DynamicResourceNotFoundException;
                    }

                    // Only the fallback text can differ here; in that case the symbol setter runs
                    // with it and finds no matching key.
                    if (textboxname != ScripSymSelected)
                        ScripSymSelected = textboxname;

                    // The box always shows the value that was settled on, never the rejected text.
                    textbox.Text = textboxname;
                }
            }
            else if (((System.Windows.FrameworkElement)((System.Windows.Controls.TextBox)sender).TemplatedParent).Name == nameof(GrabOddLotOrderEntry.ScripCodeSelected))
            {
                int tryParseintOut;
                // TryParse gives 0 for empty or non-numeric text, so 0 means that no code was
                // typed.
                Int32.TryParse(textbox.Text, out tryParseintOut);
                if (tryParseintOut != 0)
                {
                    key = Convert.ToInt32(textbox.Text);
                }
                else
                {
                    // Without a typed code, the key is taken from the map entry of the current
                    // symbol; it stays 0 when the symbol is not in the map.
                    textboxname = ScripSymSelected;
                    if (MasterSharedMemory.objScripMasterDictMap.ContainsKey(textboxname))
                        key = Convert.ToInt32(MasterSharedMemory.objScripMasterDictMap[textboxname]);
                }


                // Only text that differs from the current code is checked.
                if (textbox.Text != SelectedScripCode.ToString())
                {
                    if (key != Convert.ToInt32(SelectedScripCode))
                    {

                        // A new key is accepted only if objScripMasterDictAll has it. Otherwise
                        // the key returns to the current code, so typing 999 for an unknown scrip
                        // shows the current code again.
                        if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(key))
                            SelectedScripCode = key.ToString();
                        else
                            key = Convert.ToInt32(SelectedScripCode);
                    }

                    // A key of 0 shows the Text.DynamicResourceNotFoundException text, and any
                    // other key is shown as its number.
                    if (key == 0)
                        textbox.Text = Text.DynamicResourceNotFoundException;
                    else
                        textbox.Text = key.ToString();
                    
                }
            }
        }


        #endregion
    }
}
