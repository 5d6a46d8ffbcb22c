using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Threading;
using System.Windows;
using BroadcastMaster;
using BroadcastReceiver;
using CommonFrontEnd.Common;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.View.Order;

namespace CommonFrontEnd.ViewModel.Order
{
    /// <summary>
    /// View model of the batch order window, one for the program so the batch survives closing
    /// and opening the window. It holds the orders of the batch (all of them, and those the
    /// window's filter shows), the state of its buttons and of its timed auto submit, and, while
    /// the bulk price is on, gives every order of a scrip the rate of the market column the user
    /// picked (last traded, best bid, best ask or open) as that scrip's rates arrive.
    /// </summary>
    public class BatchOrderVM : BaseViewModel
    {
        public static BatchOrderVM _GetInstance;

        public static BatchOrderVM GetInstance => _GetInstance ?? (_GetInstance = new BatchOrderVM());

        /// <summary>Set when the user stops a batch being sent; its later replies reset the window.</summary>
        public static bool BatchStopped = false;

        /// <summary>The largest quantity a batch line may reveal (nine digits).</summary>
        public static int QtyMaxLimit = 999999999;

        /// <summary>The thread that sends the batch at the time set for auto submit.</summary>
        public Thread AutoSubmitBatchBackGroundThread;

        public int dgIndex = 0;
        public bool isbatchInProcess = false;
        public string selectedColoumnName = "LTPrice";

        /// <summary>Every order of the batch.</summary>
        public ObservableCollection<OrderModel> FullBatchCollection { get; } = new ObservableCollection<OrderModel>();

        private ObservableCollection<OrderModel> batchOrderCollection = new ObservableCollection<OrderModel>();
        /// <summary>The orders the window shows (the batch through its filter).</summary>
        public ObservableCollection<OrderModel> BatchOrderCollection
        {
            get { return batchOrderCollection; }
            set { batchOrderCollection = value; NotifyPropertyChanged(nameof(BatchOrderCollection)); }
        }

        private string replyText = string.Empty;
        public string Replytext { get { return replyText; } set { replyText = value; NotifyPropertyChanged(nameof(Replytext)); } }

        private string batchOrderTitleCount = string.Empty;
        public string BatchOrderTitleCount { get { return batchOrderTitleCount; } set { batchOrderTitleCount = value; NotifyPropertyChanged(nameof(BatchOrderTitleCount)); } }

        private string totalBuySell = string.Empty;
        public string TotalBuySell { get { return totalBuySell; } set { totalBuySell = value; NotifyPropertyChanged(nameof(TotalBuySell)); } }

        private string btnSelectAllContent = Constants.btnSelectAll;
        public string BtnSelectAllContent { get { return btnSelectAllContent; } set { btnSelectAllContent = value; NotifyPropertyChanged(nameof(BtnSelectAllContent)); } }

        private string feOrderTypeSelected;
        public string FEOrderTypeSelected { get { return feOrderTypeSelected; } set { feOrderTypeSelected = value; NotifyPropertyChanged(nameof(FEOrderTypeSelected)); } }

        private bool fastEntryEnabled = true;
        public bool isFastEntryEnabled { get { return fastEntryEnabled; } set { fastEntryEnabled = value; NotifyPropertyChanged(nameof(isFastEntryEnabled)); } }

        private bool bulkPriceCheckEnable = true;
        public bool isBulkPriceCheckEnable { get { return bulkPriceCheckEnable; } set { bulkPriceCheckEnable = value; NotifyPropertyChanged(nameof(isBulkPriceCheckEnable)); } }

        private bool bulkPriceChecked;
        /// <summary>While checked, the batch's rates follow the market column picked.</summary>
        public bool IsBulkPriceChkd
        {
            get { return bulkPriceChecked; }
            set
            {
                bulkPriceChecked = value;
                NotifyPropertyChanged(nameof(IsBulkPriceChkd));
                if (value)
                    foreach (long scripCode in FullBatchCollection.Select(o => o.ScripCode).Distinct().ToList())
                    {
                        ScripDetails details;
                        if (BroadcastMasterMemory.objScripDetailsConDict.TryGetValue((int)scripCode, out details))
                            updateBatchCollectionForLTP(details);
                    }
            }
        }

        private bool autoSubmitChecked;
        public bool IsAutoSubmitChecked
        {
            get { return autoSubmitChecked; }
            set
            {
                autoSubmitChecked = value;
                NotifyPropertyChanged(nameof(IsAutoSubmitChecked));
                IsTxtHHEnabled = IsTxtMMEnabled = IsTxtSSEnabled = IsSetTimeEnabled = value;
            }
        }

        private bool autoSubmitCheckEnable = true;
        public bool IsAutoSubmitCheckEnable { get { return autoSubmitCheckEnable; } set { autoSubmitCheckEnable = value; NotifyPropertyChanged(nameof(IsAutoSubmitCheckEnable)); } }

        private string hh = string.Empty, mm = string.Empty, ss = string.Empty;
        public string txtHH { get { return hh; } set { hh = value; NotifyPropertyChanged(nameof(txtHH)); } }
        public string txtMM { get { return mm; } set { mm = value; NotifyPropertyChanged(nameof(txtMM)); } }
        public string txtSS { get { return ss; } set { ss = value; NotifyPropertyChanged(nameof(txtSS)); } }

        private bool hhEnabled, mmEnabled, ssEnabled, setTimeEnabled;
        public bool IsTxtHHEnabled { get { return hhEnabled; } set { hhEnabled = value; NotifyPropertyChanged(nameof(IsTxtHHEnabled)); } }
        public bool IsTxtMMEnabled { get { return mmEnabled; } set { mmEnabled = value; NotifyPropertyChanged(nameof(IsTxtMMEnabled)); } }
        public bool IsTxtSSEnabled { get { return ssEnabled; } set { ssEnabled = value; NotifyPropertyChanged(nameof(IsTxtSSEnabled)); } }
        public bool IsSetTimeEnabled { get { return setTimeEnabled; } set { setTimeEnabled = value; NotifyPropertyChanged(nameof(IsSetTimeEnabled)); } }

        private bool setTimeVisible, resetTimeVisible;
        public bool IsSetTimeVisible { get { return setTimeVisible; } set { setTimeVisible = value; NotifyPropertyChanged(nameof(IsSetTimeVisible)); } }
        public bool IsResetTimeVisible { get { return resetTimeVisible; } set { resetTimeVisible = value; NotifyPropertyChanged(nameof(IsResetTimeVisible)); } }

        private bool dataGridReadOnly = true;
        public bool IsDataGridReadOnly { get { return dataGridReadOnly; } set { dataGridReadOnly = value; NotifyPropertyChanged(nameof(IsDataGridReadOnly)); } }

        // The buttons: load, save, submit, select all, change and remove of the batch; stop while
        // it is being sent; add, one-click and modify of the entry parts.
        private bool loadEnabled = true, saveEnabled = true, submitEnabled = true, selectEnabled = true, changeEnabled = true, removeEnabled = true;
        private bool stopEnabled, mainStackEnabled = true, modifyEnabled = true;
        public bool IsBatchLoadButtonEnable { get { return loadEnabled; } set { loadEnabled = value; NotifyPropertyChanged(nameof(IsBatchLoadButtonEnable)); } }
        public bool IsBatchSaveButtonEnable { get { return saveEnabled; } set { saveEnabled = value; NotifyPropertyChanged(nameof(IsBatchSaveButtonEnable)); } }
        public bool IsSubmitEnabled { get { return submitEnabled; } set { submitEnabled = value; NotifyPropertyChanged(nameof(IsSubmitEnabled)); } }
        public bool IsBatchSelectDeselectButtonEnable { get { return selectEnabled; } set { selectEnabled = value; NotifyPropertyChanged(nameof(IsBatchSelectDeselectButtonEnable)); } }
        public bool IsBatchChangeButtonEnable { get { return changeEnabled; } set { changeEnabled = value; NotifyPropertyChanged(nameof(IsBatchChangeButtonEnable)); } }
        public bool IsBatchRemoveButtonEnable { get { return removeEnabled; } set { removeEnabled = value; NotifyPropertyChanged(nameof(IsBatchRemoveButtonEnable)); } }
        public bool IsBatchStopButtonEnable { get { return stopEnabled; } set { stopEnabled = value; NotifyPropertyChanged(nameof(IsBatchStopButtonEnable)); } }
        public bool IsMainStackEnabled { get { return mainStackEnabled; } set { mainStackEnabled = value; NotifyPropertyChanged(nameof(IsMainStackEnabled)); } }
        public bool IsModifyEnabled { get { return modifyEnabled; } set { modifyEnabled = value; NotifyPropertyChanged(nameof(IsModifyEnabled)); } }

        private static BatchOrder Window => Application.Current?.Windows.OfType<BatchOrder>().FirstOrDefault();

        private BatchOrderVM()
        {
            IsSetTimeVisible = CommonFunctions.IsTimeSettingEnabled;
            IsResetTimeVisible = CommonFunctions.IsTimeSettingEnabled;
        }

        public void EnableDisableBatchOrderButtons(bool value)
        {
            IsBatchSelectDeselectButtonEnable = value;
            IsBatchLoadButtonEnable = value;
            IsSubmitEnabled = value;
            IsBatchSaveButtonEnable = value;
            IsBatchChangeButtonEnable = value;
            IsBatchRemoveButtonEnable = value;
            IsDataGridReadOnly = value;
        }

        /// <summary>The stop button, and the window's other main buttons.</summary>
        public void EnableMainStackButtons(bool stopEnabled, bool othersEnabled)
        {
            IsBatchStopButtonEnable = stopEnabled;
            IsMainStackEnabled = othersEnabled;
        }

        public void EnableDisableModButtons(bool value)
        {
            IsModifyEnabled = value;
        }

        /// <summary>Drops the orders marked deleted (sent and accepted, or removed) from the batch.</summary>
        public void RemoveCommonFunction()
        {
            foreach (OrderModel order in FullBatchCollection.Where(o => o.BatchDelStatus).ToList())
                FullBatchCollection.Remove(order);
            FilterData();
        }

        public void SetSelectAllContent()
        {
            BtnSelectAllContent = Constants.btnSelectAll;
        }

        /// <summary>The title's count of lines and the quantities to buy and to sell.</summary>
        public void BatchOrderTotalBuySellDisplay()
        {
            BatchOrderTitleCount = "Batch.Count - " + FullBatchCollection.Count + "  Lines.";
            long buy = FullBatchCollection.Where(o => CommonFunctions.BuySellFullName(o.BuySellIndicator) == "Buy").Sum(o => (long)o.PendingQuantity);
            long sell = FullBatchCollection.Where(o => CommonFunctions.BuySellFullName(o.BuySellIndicator) == "Sell").Sum(o => (long)o.PendingQuantity);
            TotalBuySell = "Buy Qty: " + buy + "  Sell Qty: " + sell;
        }

        public void CountDisplay()
        {
            Replytext = BatchOrderCollection.Count + " of " + FullBatchCollection.Count + " order(s) shown";
        }

        /// <summary>The selection of the grid changed: its count is shown.</summary>
        public void UpdateDataGrid(object parameter)
        {
            BatchOrder window = Window;
            int selected = window?.dgBOrder.SelectedItems.Count ?? 0;
            if (selected > 0)
                Replytext = selected + " Order(s) Selected";
            dgIndex = window?.dgBOrder.SelectedIndex ?? dgIndex;
        }

        /// <summary>Shows the orders whose scrip id or code holds the window's filter text.</summary>
        public void FilterData()
        {
            string filter = Window?.txtBoxFilter.Text?.Trim().ToUpperInvariant() ?? string.Empty;
            BatchOrderCollection = new ObservableCollection<OrderModel>(FullBatchCollection.Where(o =>
                filter.Length == 0 || (o.Symbol ?? string.Empty).ToUpperInvariant().Contains(filter) || o.ScripCode.ToString().Contains(filter)));
            CountDisplay();
        }

        /// <summary>
        /// The market picture queries of the batch's scrips are answered: their rates are taken
        /// again and the window shows the batch.
        /// </summary>
        public void PageUp_DownPress()
        {
            MainWindowVM.isRequestFromBatch = false;
            if (IsBulkPriceChkd)
                IsBulkPriceChkd = true;
            FilterData();
        }

        /// <summary>
        /// A scrip's rates arrived: while the bulk price is on, its orders in the batch take the
        /// rate of the column picked.
        /// </summary>
        public void updateBatchCollectionForLTP(ScripDetails details)
        {
            if (details == null || !IsBulkPriceChkd)
                return;
            long rate = RateOf(details);
            if (rate <= 0)
                return;
            long scripCode = details.ScriptCode_ZalvitroToken_NseToken != 0 ? details.ScriptCode_ZalvitroToken_NseToken : details.ScripCode_l;
            foreach (OrderModel order in FullBatchCollection.Where(o => o.ScripCode == scripCode))
                order.Price = rate;
        }

        private long RateOf(ScripDetails details)
        {
            BestFive best = details.Det != null && details.Det.Length > 0 ? details.Det[0] : null;
            switch (selectedColoumnName)
            {
                case "BestBid": return (long)(best?.BuyRate_l ?? 0);
                case "BestAsk": return (long)(best?.SellRate_l ?? 0);
                case "OpenPrice": return details.OpenRate_l;
                default: return details.LastTradeRate_l;
            }
        }

        /// <summary>
        /// The window is closing (it only hides): without a timed auto submit the batch is
        /// cleared, and the buttons are set back for the next batch.
        /// </summary>
        public void EscapeUsingUserControl(CancelEventArgs e)
        {
            if (!IsAutoSubmitChecked)
            {
                FullBatchCollection.Clear();
                BatchOrderCollection.Clear();
                SetSelectAllContent();
            }
            BatchStopped = true;
            EnableDisableBatchOrderButtons(true);
            IsBatchStopButtonEnable = false;
            Replytext = string.Empty;
            BatchOrderTotalBuySellDisplay();
        }
    }
}
