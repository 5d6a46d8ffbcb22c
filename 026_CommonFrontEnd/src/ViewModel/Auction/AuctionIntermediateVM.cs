/*
 * Backs the window that bulk-edits the rates of pending auction orders and then sends them as
 * modify requests. populateGrid copies the rows chosen in AuctionPendingVM into
 * IntermediateCollection. AddSubRate fills each row's NewRate by adding, subtracting or replacing
 * the entered amount, and puts any validation message in Reply. ConfirmCmd checks every row again,
 * builds AuctionOrderModel requests into the shared static queue and passes the first one to the
 * modify processor. Exchange replies reach HandlingAuctionOrderResponse, which refreshes or
 * removes the row with the same OrderKey. IntermediateCollection stays null until populateGrid
 * runs.
 */
using CommonFrontEnd.Common;

using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Processor.Auction;
using CommonFrontEnd.View.Auction;

using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using BroadcastReceiver;
using CommonFrontEnd.Processor;
using CommonFrontEnd.ViewModel.Profiling;
using CommonFrontEnd.Global;

namespace CommonFrontEnd.ViewModel.Auction
{
    // The type whose handle the hidden string table reads its texts by; the table's data is not in the tree.
    using b = t;

    public class AuctionIntermediateVM : BaseViewModel
    {
        // The type whose handle keys this view model's entries of the string table t.
        private sealed class b { }

        /// <summary>
        /// Raw text of the amount to add, subtract or use as the new rate; AddSubRate validates it
        /// and only then parses it with Convert.ToDecimal.
        /// </summary>
        private string _addSubRate;
        private string _titleAuctionIntermediate = Resource_StringDecryption.STR_INTERMEDIATE_MODIFY;
        private AuctionIntermediateModel _selectedIntermediate;
        private ObservableCollection<AuctionIntermediateModel> _intermediateCollection;
        /// <summary>
        /// Shared by every instance: ConfirmCmd clears it and refills it with the modify requests
        /// that passed all checks, and CloseWindow also clears it.
        /// </summary>
        public static System.Collections.Generic.List<object> IntermediateAuctionOrderQueue = new List<object>();
        /// <summary>
        /// Static counter that ConfirmCmd resets to 0 each time it starts a new batch; nothing else
        /// in this class reads or advances it.
        /// </summary>
        public static int indexNo = 0;
        /// <summary>
        /// Starts as an empty list; RemoveData uses it only to decide whether anything is selected,
        /// while the rows it removes come from the grid's SelectedItems.
        /// </summary>
        private List<AuctionIntermediateModel> _selectedIntermediateList = new List<AuctionIntermediateModel>();
        private string _selectedBulkModify;
        private System.Collections.Generic.List<string> _cmbBulkModify;
        /// <summary>
        /// Backing fields for the lazily created commands; their names do not match the properties
        /// that expose them, e.g. LoadDataCmd backs btnRemove.
        /// </summary>
        private RelayCommand UpdateCmd;
        private RelayCommand LoadDataCmd;
        private RelayCommand ConfirmCmdCmd;
        private RelayCommand closeWindowCmd;

        public string txtAddSubRate
        {
            get { return _addSubRate; }
            set
            {
                _addSubRate = value;
                NotifyPropertyChanged(t.Args(typeof(b).TypeHandle, 1667430417));
            }
        }
        public string titleAuctionIntermediate
        {
            get { return _titleAuctionIntermediate; }
            set
            {
                _titleAuctionIntermediate = value;
            }
        }
        public AuctionIntermediateModel SelectedIntermediate
        {
            get { return _selectedIntermediate; }
            set
            {
                _selectedIntermediate = value;
                NotifyPropertyChanged(t.Args(typeof(b).TypeHandle, 31990));
            }
        }
        public ObservableCollection<AuctionIntermediateModel> IntermediateCollection
        {
            get { return _intermediateCollection; }
            set
            {
                _intermediateCollection = value;
                NotifyPropertyChanged(t.Args(typeof(b).TypeHandle, 1113416370));
            }
        }
        public System.Collections.Generic.List<AuctionIntermediateModel> SelectedIntermediateList
        {
            get
            {
                return _selectedIntermediateList;
            }
            set
            {
                _selectedIntermediateList = value;
                NotifyPropertyChanged(t.Args(typeof(b).TypeHandle, 74791));
            }
        }
        /// <summary>
        /// AddSubRate compares this by exact string with the three combo entries; any other value
        /// makes AddSubRate change no row once the amount has been checked.
        /// </summary>
        public string SelectedBulkModify
        {
            get { return _selectedBulkModify; }
            set
            {
                _selectedBulkModify = value;
                NotifyPropertyChanged(t.Args(typeof(b).TypeHandle, 1113416358));
            }
        }
        public System.Collections.Generic.List<string> cmbBulkModify
        {
            get
            {
                return _cmbBulkModify;
            }
            set
            {
                _cmbBulkModify = value;
                NotifyPropertyChanged(t.Args(typeof(b).TypeHandle, 1667430413));
            }
        }
        private static AuctionIntermediateVM _auctionIntermediateVM = null;
        /// <summary>
        /// Created on first read and reused afterwards; the constructor subscribes to the static
        /// response event, so each instance made here or with new adds another handler.
        /// </summary>
        public static AuctionIntermediateVM GetInstance
        {
            get
            {
                if (_auctionIntermediateVM == null)
                    _auctionIntermediateVM = new AuctionIntermediateVM();

                return _auctionIntermediateVM;
            }
        }
        /// <summary>
        /// Cached view reference, set in the constructor and refreshed in CloseWindowOnEscape; it
        /// is null if no AuctionIntermediate window was open when it was read, which is why
        /// RemoveData uses it with ?.
        /// </summary>
        private static CommonFrontEnd.View.Auction.AuctionIntermediate CurrentWindow = null;

        /// <summary>
        /// Defines Add/reducing Command
        /// </summary>
        public RelayCommand btnAddSubRate
        {
            get
            {
                // The command is built on first read and the same instance is returned afterwards;
                // the other command properties follow the same pattern.
                return UpdateCmd ?? (UpdateCmd = new RelayCommand(AddSubRate));
            }
        }
        /// <summary>
        /// Defines Remove Command
        /// </summary>
        public RelayCommand btnRemove
        {
            get
            {
                return LoadDataCmd ?? (LoadDataCmd = new RelayCommand(RemoveData));
            }
        }

        /// <summary>
        /// Defines ConfirmCmd Command
        /// </summary>
        public RelayCommand btnModify
        {
            get
            {
                return ConfirmCmdCmd ?? (ConfirmCmdCmd = new RelayCommand(ConfirmCmd));
            }
        }
        /// <summary>
        /// Defines close Command
        /// </summary>
        public RelayCommand CloseWindowsOnEscape
        {
            get
            {
                return closeWindowCmd ?? (closeWindowCmd = new RelayCommand(CloseWindowOnEscape));
            }
        }

        /// <summary>
        /// The window lookup finds the view only if it is already in Application.Current.Windows;
        /// the subscription lets this instance receive exchange replies; PopulateData sets the
        /// combo options and default choice. The row collection is not built here.
        /// </summary>
        public AuctionIntermediateVM()
        {
            CurrentWindow = Application.Current.Windows.OfType<CommonFrontEnd.View.Auction.AuctionIntermediate>().FirstOrDefault();
            AuctionOrderBaseProcessor.AuctionOrderResponseReceived += this.HandlingAuctionOrderResponse;
            PopulateData();
        }

        /// <summary>
        /// It handles various Auction response
        /// </summary>
        /// <param name="arg1"></param>
        /// <param name="arg2"></param>
        private void HandlingAuctionOrderResponse(object arg1, string arg2)
        {
            // Handles only messages whose runtime type name matches the table text; obj comes from
            // an as-cast, and arg2 holds the OrderExecutionStatus name compared below.
            if (arg1.GetType().Name == t.Args(typeof(b).TypeHandle, 1667430450))
            {
                var obj = arg1 as AuctionOrderModel;
                if (arg2 == CommonFrontEnd.Common.Enumerations.OrderExecutionStatus.AuctionExists.ToString())
                {
                    if (IntermediateCollection != null)
                    {
                        // If no row has the same OrderKey, FirstOrDefault gives null and IndexOf
                        // returns -1, so both updates below are skipped.
                        var index = IntermediateCollection.IndexOf(IntermediateCollection.Where(value => value.OrderKey == obj.OrderKey_l).FirstOrDefault()); //Search through the auction collection whether the modify order is pending there
                        // ScreenId 15 is the value ConfirmCmd stamps on requests from this window,
                        // so the reply text is shown only for modifications sent from here,
                        // whatever the reply code.
                        if (index != -1 && obj.ScreenId == 15)
                            IntermediateCollection[index].Reply = obj.ReplyText_ca;
                        //To update VM data

                        if (index != -1 && obj.ReplyCode_s == 0)
                        {
                            // A reply code of 0 refreshes the row from the accepted order, so the
                            // confirmed rate becomes the new OldRate and NewRate is reset for the
                            // next edit.
                            IntermediateCollection[index].OfferQty = obj.OfferQty_l;
                            // OfferRate_l is held in hundredths: 12345 divided by 10^2 gives
                            // 123.45, which is converted to decimal before formatting.
                            IntermediateCollection[index].OldRate = string.Format(t.Args(typeof(b).TypeHandle, 1667430465), (Convert.ToDecimal(obj.OfferRate_l / Math.Pow(10, 2))));
                            IntermediateCollection[index].NewRate = t.Args(typeof(b).TypeHandle, 1113416367);
                            IntermediateCollection[index].OfferId = obj.OfferId_l;
                            IntermediateCollection[index].OrderKey = obj.OrderKey_l;
                        }
                    }
                }
                else if (arg2 == CommonFrontEnd.Common.Enumerations.OrderExecutionStatus.AuctionDeleted.ToString())
                {
                    if (IntermediateCollection != null && IntermediateCollection.Count > 0)
                    {
                        // Any ensures IndexOf is reached only when a matching row exists; the row
                        // is removed only if the reply code is 0, and other codes leave it in
                        // place.
                        if (IntermediateCollection.Any(value => value.OrderKey == obj.OrderKey_l))
                        {
                            var index = IntermediateCollection.IndexOf(IntermediateCollection.Where(value => value.OrderKey == obj.OrderKey_l).FirstOrDefault()); //Search through the auction collection whether the modify order is pending there

                            //To update VM data
                            if (index != -1 && obj.ReplyCode_s == 0)
                            {
                                IntermediateCollection.RemoveAt(index);
                            }
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Looks the window up again instead of using the cached reference, stores its location
        /// through CommonFunctions, re-enables and activates the owner so it takes input again,
        /// drops the window's name from the window dictionary and closes it.
        /// </summary>
        private void CloseWindowOnEscape(object _)
        {
            CurrentWindow = Application.Current.Windows.OfType<CommonFrontEnd.View.Auction.AuctionIntermediate>().FirstOrDefault();
            CommonFunctions.SetWindowsLocation(CurrentWindow);
            if (CurrentWindow.Owner != null)
            {
                CurrentWindow.Owner.IsEnabled = true;
                CurrentWindow.Owner.Focus();
                CurrentWindow.Owner.Activate();
            }
            CommonFunctions.RemoveFromWindowsDict(CurrentWindow?.Name);
            CurrentWindow?.Close();
        }
        /// <summary>
        /// It populates combobox data
        /// </summary>
        private void PopulateData()
        {
            // A new list is assigned so that the property setter raises change notification; the
            // three entries are the exact strings AddSubRate matches SelectedBulkModify against,
            // and the first is the default.
            cmbBulkModify = new System.Collections.Generic.List<string>();
            cmbBulkModify.Add(Resource_StringDecryption.LBL_MODIFY_SELECTED_ROW);
            cmbBulkModify.Add(Resource_StringDecryption.LBL_REDUCE_SELETED_ROW);
            cmbBulkModify.Add(Resource_StringDecryption.LBL_MODIFY_ALL_ROW);

            this.SelectedBulkModify = cmbBulkModify[0];
        }
        /// <summary>
        /// Delete selected rows from grid
        /// </summary>
        private void RemoveData(object _)
        {
            try
            {
                // The bound selection list only gates the action; when it is null or empty, the
                // prompt is shown and nothing is removed.
                if (SelectedIntermediateList != null && SelectedIntermediateList.Count > 0)
                {
                    // The grid selection is copied first because removing a row from the bound
                    // collection also changes SelectedItems, which cannot be enumerated while it
                    // changes.
                    List<AuctionIntermediateModel> srcCollection = new List<AuctionIntermediateModel>();
                    foreach (AuctionIntermediateModel aim in (Application.Current.Windows.OfType<View.Auction.AuctionIntermediate>().FirstOrDefault()).dgViewIntermediateGrid.SelectedItems)
                        srcCollection.Add(aim);

                    int i = 0;
                    foreach (AuctionIntermediateModel aim in srcCollection)
                    {
                        IntermediateCollection.Remove(aim);
                        // Removing the last row clears the queue and closes the window through
                        // CloseWindow; the loop still runs over any rows left in the copy.
                        if (IntermediateCollection.Count == 0)
                        {
                            CloseWindow(null);
                        }
                        i++;
                    }
                    // Clears the grid selection so no removed row stays selected; does nothing if
                    // CurrentWindow is null.
                    CurrentWindow?.dgViewIntermediateGrid.UnselectAll();
                }
                else
                {
                    MessageBox.Show(Resource_StringDecryption.LBL_SELECT_ROW_TO_DELETE, Resource_StringDecryption.LBL_INFO, MessageBoxButton.OK, MessageBoxImage.Hand);
                }
            }
            catch (Exception ex)
            {
                // Any exception raised during removal is logged here and not rethrown.
                ExceptionUtility.LogError(ex);
            }
        }
        /// <summary>
        /// Close Window
        /// </summary>
        public void CloseWindow(object Parameter)
        {
            // Clearing the shared queue drops the modify requests built for this window; closing
            // is skipped when no AuctionIntermediate window is open.
            if (IntermediateAuctionOrderQueue != null && IntermediateAuctionOrderQueue.Count > 0)
            {
                IntermediateAuctionOrderQueue?.Clear();
            }
            var window = Application.Current.Windows.OfType<CommonFrontEnd.View.Auction.AuctionIntermediate>().FirstOrDefault();

            if (window != null)
            {
                window?.Close();
            }
        }

        /// <summary>
        /// populate the data grid with the pending order data selected for modification.
        /// </summary>
        public void populateGrid()
        {
            // Rebuilds the collection from scratch, so earlier rows, replies and new rates are
            // dropped; each row selected in AuctionPendingVM is copied with both the text and the
            // integer form of its rate and cut-off.
            IntermediateCollection = new System.Collections.ObjectModel.ObservableCollection<AuctionIntermediateModel>();
            AuctionIntermediateModel auction;
            foreach (Model.Auction.Auction_Pending_Model auc in AuctionPendingVM.GetInstance.SelectedValue)
            {
                auction = new AuctionIntermediateModel();
                auction.ScripId = auc.ScripId;
                auction.SCode = auc.ScripCode_l;
                auction.OfferQty = auc.OfferQuantity;
                auction.OldRate = auc.Rate;
                auction.OldRateInInt = auc.Rate_l;
                auction.ClientId = auc.Client;
                auction.CutoffRate = auc.CutOff;
                auction.CutOffRateInDouble = auc.CutOffRate;
                // The floor price comes from the auction master, indexed by the scrip code as an
                // int, and is held in hundredths: 9950 gives 99.5 before formatting.
                // CheckRateRestrictionWhileAddSub later compares new rates with this text.
                auction.FloorPrice = string.Format(t.Args(typeof(b).TypeHandle, 1667430465), (Convert.ToDecimal(MainWindowVM.AuctionMaster[Convert.ToInt32(auction.SCode)].FloorPrice_l / Math.Pow(10, 2))));
                auction.OrderKey = auc.OrderKey;
                auction.OfferId = auc.Id;
                IntermediateCollection?.Add(auction);
            }
        }

        /// <summary>
        /// Update the data grid from selective pending broadcast.
        /// </summary>
        /// <param name="obj"></param>
        public void UpdateSelectivePendingMemory(AUCTIONMPBDETNFCAST obj)
        {
            if (obj != null)
            {
                // Rows match when SCode equals the instrument code as text. Only the first entry
                // of DetBestCutOffRates_sa is used: it is divided by 100 for CutoffRate (25050
                // gives 250.5) and kept raw in CutOffRateInDouble.
                IntermediateCollection.Where(value => value.SCode == Convert.ToString(obj.InstrumentCode_l)).ToList()
                    .ForEach(a =>
                    {
                        a.CutoffRate = string.Format(t.Args(typeof(b).TypeHandle, 1667430465), (obj.DetBestCutOffRates_sa[0].CutOffRate_l / Math.Pow(10, 2)));
                        a.CutOffRateInDouble = obj.DetBestCutOffRates_sa[0].CutOffRate_l;
                    });
            }
        }
        /// <summary>
        /// Add/reduce the price in the grid
        /// </summary>
        /// <param name="Parameter"></param>
        private void AddSubRate(object Parameter)
        {
            // Empty input shows a prompt and leaves every row unchanged.
            if (!string.IsNullOrEmpty(txtAddSubRate))
            {
                string errMsg = t.Args(typeof(b).TypeHandle, 1113416367);
                string field = t.Args(typeof(b).TypeHandle, 1113416367);

                // The entered amount is first validated as a price on its own, so an invalid
                // amount stops the method before any row is touched.
                bool isValid = Validations.ValidateAuctionPrice1(t.Args(typeof(b).TypeHandle, 74765), txtAddSubRate, ref errMsg, ref field, 'R');
                if (!isValid)
                {
                    MessageBox.Show(errMsg, Resource_StringDecryption.LBL_ERROR, MessageBoxButton.OK, MessageBoxImage.Hand);
                    return;
                }
                // Each branch walks every row of a ToList copy of IntermediateCollection and
                // clears Reply and NewRate first, so no result from an earlier run is left behind.
                if (SelectedBulkModify == Resource_StringDecryption.LBL_MODIFY_SELECTED_ROW)
                {
                        foreach (AuctionIntermediateModel intermediateRow in IntermediateCollection.ToList())
                        {
                            intermediateRow.Reply = t.Args(typeof(b).TypeHandle, 1113416367);
                            intermediateRow.NewRate = t.Args(typeof(b).TypeHandle, 1113416367);
                            // Adds the amount to the row's old rate: OldRate 100.50 plus 2.25
                            // gives "102.75", which is then checked as a price for that scrip and
                            // then against the floor price.
                            var CBRate = Convert.ToString(Convert.ToDecimal(intermediateRow.OldRate) + Convert.ToDecimal(txtAddSubRate));
                            var errMsg1 = t.Args(typeof(b).TypeHandle, 1113416367);
                            var field1 = t.Args(typeof(b).TypeHandle, 1113416367);
                            bool isValid1 = Validations.ValidateAuctionPrice1(intermediateRow.SCode, CBRate, ref errMsg1, ref field1, 'R');
                            // A rate that fails price validation is still shown in NewRate with
                            // its error in Reply, so the user can see which value was rejected.
                            if (!isValid1)
                            {
                                intermediateRow.Reply = errMsg1;
                                intermediateRow.NewRate = CBRate;
                            }
                            else
                            {
                                // A floor-price failure only records the message and NewRate is
                                // still set; ConfirmCmd runs these checks again before anything is
                                // sent.
                                bool isValid2 = CheckRateRestrictionWhileAddSub(CBRate, intermediateRow.CutoffRate, intermediateRow.FloorPrice, ref errMsg1);
                                if (!isValid2)
                                {
                                    intermediateRow.Reply = errMsg1;
                                }
                                intermediateRow.NewRate = CBRate;
                            }
                        }
                }
                else if (SelectedBulkModify == Resource_StringDecryption.LBL_REDUCE_SELETED_ROW)
                {
                        foreach (AuctionIntermediateModel intermediateRow in IntermediateCollection.ToList())
                        {
                            intermediateRow.Reply = t.Args(typeof(b).TypeHandle, 1113416367);
                            intermediateRow.NewRate = t.Args(typeof(b).TypeHandle, 1113416367);
                            // Subtracts the amount: OldRate 100.50 minus 2.25 gives "98.25", and a
                            // result below the floor, e.g. 98.25 against 99.00, is reported by
                            // CheckRateRestrictionWhileAddSub.
                            var CBRate = Convert.ToString(Convert.ToDecimal(intermediateRow.OldRate) - Convert.ToDecimal(txtAddSubRate));
                            var errMsg1 = t.Args(typeof(b).TypeHandle, 1113416367);
                            var field1 = t.Args(typeof(b).TypeHandle, 1113416367);
                            bool isValid1 = Validations.ValidateAuctionPrice1(intermediateRow.SCode, CBRate, ref errMsg1, ref field1, 'R');
                            if (!isValid1)
                            {
                                intermediateRow.Reply = errMsg1;
                                intermediateRow.NewRate = CBRate;
                            }
                            else
                            {
                                bool isValid2 = CheckRateRestrictionWhileAddSub(CBRate, intermediateRow.CutoffRate, intermediateRow.FloorPrice, ref errMsg1);
                                if (!isValid2)
                                {
                                    intermediateRow.Reply = errMsg1;
                                }
                                intermediateRow.NewRate = CBRate;
                            }
                        }
                }
                else if (SelectedBulkModify == Resource_StringDecryption.LBL_MODIFY_ALL_ROW)
                {
                        foreach (AuctionIntermediateModel intermediateRow in IntermediateCollection.ToList())
                        {
                            intermediateRow.Reply = t.Args(typeof(b).TypeHandle, 1113416367);
                            intermediateRow.NewRate = t.Args(typeof(b).TypeHandle, 1113416367);
                            // Uses the entered amount itself as every row's new rate, e.g.
                            // "101.00" for all rows; in this branch a price-validation failure
                            // resets NewRate instead of showing the rejected value.
                            var CBRate = Convert.ToString(Convert.ToDecimal(txtAddSubRate));
                            var errMsg1 = t.Args(typeof(b).TypeHandle, 1113416367);
                            var field1 = t.Args(typeof(b).TypeHandle, 1113416367);
                            bool isValid1 = Validations.ValidateAuctionPrice1(intermediateRow.SCode, CBRate, ref errMsg1, ref field1, 'R');
                            if (!isValid1)
                            {
                                intermediateRow.Reply = errMsg1;
                                intermediateRow.NewRate = t.Args(typeof(b).TypeHandle, 1113416367);
                            }
                            else
                            {
                                bool isValid2 = CheckRateRestrictionWhileAddSub(CBRate, intermediateRow.CutoffRate, intermediateRow.FloorPrice, ref errMsg1);
                                if (!isValid2)
                                {
                                    intermediateRow.Reply = errMsg1;
                                }
                                intermediateRow.NewRate = CBRate;
                            }
                        }
                }

            }
            else
            {
                MessageBox.Show(Resource_StringDecryption.LBL_ENTER_RATE);
            }
        }

        /// <summary>
        /// Checks in order and stops at the first failure, putting its message in Msg: blank new
        /// rate, blank cut-off, blank floor, then a new rate below the floor. The cut-off only has
        /// to be present, and a rate equal to the floor passes, e.g. 99.5 against 99.5 returns
        /// true.
        /// </summary>
        private bool CheckRateRestrictionWhileAddSub(string newRate, string cutOffRate, string floorPrice, ref string Msg)
        {
            if (string.IsNullOrEmpty(newRate))
            {
                Msg = string.Format(Resource_StringDecryption.LBL_RATE_NOT_LEFT_BLANK);
                return false;
            }
            else if (string.IsNullOrEmpty(cutOffRate))
            {
                Msg = string.Format(Resource_StringDecryption.LBL_CUTOFF_RATE_LEFT_BLANK);
                return false;
            }
            else if (string.IsNullOrEmpty(floorPrice))
            {
                Msg = string.Format(Resource_StringDecryption.LBL_FLOOR_PRICE_LEFT_BLANK);
                return false;
            }
            else
            {
                // Both values are parsed as doubles from their text, so 99.49 against a floor of
                // 99.5 fails.
                if (Convert.ToDouble(newRate) < Convert.ToDouble(floorPrice))
                {
                    Msg = string.Format(Resource_StringDecryption.LBL_FLOOR_PRICE_HIGHER);
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Starts a new batch: resets indexNo, empties the shared queue and creates one modify
        /// processor; each row that fails a check gets the reason in Reply, has its NewRate reset
        /// and stays out of the queue.
        /// </summary>
        private void ConfirmCmd(object Parameter)
        {
            string msg = string.Empty;
            string title = string.Empty;
            indexNo = 0;
            IntermediateAuctionOrderQueue?.Clear();
            AuctionOrderRequestProcessor AR = new AuctionOrderRequestProcessor(new ModifyAuctionOrder());
            string tmpClientId;
            foreach (AuctionIntermediateModel intermediateRow in IntermediateCollection)
            {
                tmpClientId = (string.IsNullOrEmpty(intermediateRow.ClientId)) ? intermediateRow.ClientId?.Trim().ToUpper() : intermediateRow.ClientId;
                if (!string.IsNullOrEmpty(tmpClientId))
                {
                    // A client id found in the profiling collection by its short or complete id is
                    // replaced with the complete id; otherwise the trimmed, upper-cased text is
                    // used.
                    if (ClientProfilingVM.GetInstance.ObjClientCollection.Any(a => a.ShortClientId == tmpClientId) || ClientProfilingVM.GetInstance.ObjClientCollection.Any(a => a.CompleteClientId == tmpClientId))
                        tmpClientId = ClientProfilingVM.GetInstance.ObjClientCollection.FirstOrDefault(a => (a.ShortClientId == tmpClientId || a.CompleteClientId == tmpClientId)).CompleteClientId;
                    else
                        tmpClientId = intermediateRow.ClientId.Trim().ToUpper();
                }
                var errlException = t.Args(typeof(b).TypeHandle, 1113416367);
                var field = t.Args(typeof(b).TypeHandle, 1113416367);
                // A price failure skips the row at once; only a valid price moves on to client id
                // validation, whose result is combined with the floor check below.
                bool success = Validations.ValidateAuctionPrice1(intermediateRow.SCode, intermediateRow.NewRate, ref errlException, ref field, 'R');
                if (success)
                {
                    success = Validations.ValidateClientID1(tmpClientId, ref errlException, ref field);
                }
                else
                {
                    if (!success)
                    {
                        intermediateRow.Reply = errlException;
                        intermediateRow.NewRate = t.Args(typeof(b).TypeHandle, 1113416367);
                        continue;
                    }
                }
                bool isValid2 = CheckRateRestrictionWhileAddSub(intermediateRow.NewRate, intermediateRow.CutoffRate, intermediateRow.FloorPrice, ref errlException);
                // At this point success can be false only from the client id check, because price
                // failures have already moved on to the next row.
                if (!success || !isValid2)
                {
                    intermediateRow.Reply = errlException;
                    intermediateRow.NewRate = t.Args(typeof(b).TypeHandle, 1113416367);
                }
                else
                {
                    // Builds the modify request from the row plus the stored order in
                    // MainWindowVM.AuctionOrderMemory under the same OrderKey, which supplies
                    // MessageTag, OfferId_l, DelvType_ca and ScripName_ca.
                    AuctionOrderModel auctionOrder = new AuctionOrderModel();
                    auctionOrder.ScripCode_l = Convert.ToInt32(intermediateRow.SCode); //Instrument code.
                    auctionOrder.MessageTag = MainWindowVM.AuctionOrderMemory[intermediateRow.OrderKey].MessageTag;
                    auctionOrder.OrderKey_l = intermediateRow.OrderKey;
                    auctionOrder.OfferQty_l = intermediateRow.OfferQty; //The Actual Quantity.
                    // NewRate is turned back into hundredths: "102.75" times 100 gives 10275, and
                    // Convert.ToInt32 rounds the double to the nearest integer, so a product such
                    // as 10274.999 still becomes 10275.
                    var CBRateInDouble = (Convert.ToDouble(intermediateRow.NewRate) * 100);
                    auctionOrder.OfferRate_l = Convert.ToInt32(CBRateInDouble);
                    auctionOrder.OfferId_l = MainWindowVM.AuctionOrderMemory[intermediateRow.OrderKey].OfferId_l;
                    // HandlingAuctionOrderResponse looks for ScreenId 15 before showing the reply
                    // on the matching row.
                    auctionOrder.ScreenId = 15;
                    auctionOrder.NoticeNo_ca = UtilityAuctionDetails.GetInstance.AuctionNoticeNo;
                    auctionOrder.DelvType_ca = string.IsNullOrEmpty(MainWindowVM.AuctionOrderMemory[intermediateRow.OrderKey].DelvType_ca) ? t.Args(typeof(b).TypeHandle, 1113416367) : MainWindowVM.AuctionOrderMemory[intermediateRow.OrderKey].DelvType_ca;
                    auctionOrder.ClientId_ca = tmpClientId; //Client Id clientid
                    auctionOrder.ScripName_ca = MainWindowVM.AuctionOrderMemory[intermediateRow.OrderKey].ScripName_ca;

                    msg = string.Empty;
                    title = string.Empty;

                    // A short-client failure with the warning title asks the user and skips the
                    // row only on No; a failure with any other title skips the row and shows the
                    // message.
                    bool isShortClientValidationSuccess = Validations.OrderSettingValidationForShortClient_Auction(auctionOrder, ref msg, ref title);
                    if (!isShortClientValidationSuccess)
                    {
                        if (title == Resource_StringDecryption.LBL_WARNING)
                        {
                            msg += t.Args(typeof(b).TypeHandle, 1113416411);
                            MessageBoxResult result = MessageBox.Show(msg, t.Args(typeof(b).TypeHandle, 1113416400), MessageBoxButton.YesNo, MessageBoxImage.Question);
                            if (MessageBoxResult.No == result)
                            {
                                intermediateRow.Reply = Resource_StringDecryption.LBL_SKIPPING + auctionOrder.ClientId_ca + t.Args(typeof(b).TypeHandle, 1113416219);
                                intermediateRow.NewRate = t.Args(typeof(b).TypeHandle, 1113416367);
                                continue;
                            }
                        }
                        else
                        {
                            intermediateRow.Reply = msg;
                            intermediateRow.NewRate = t.Args(typeof(b).TypeHandle, 1113416367);
                            continue;
                        }
                    }

                    msg = string.Empty;
                    // A failure counts as a warning when the first ten characters of the message
                    // equal the warning label. Then a No answer skips the row, with the Reply
                    // suffix chosen by whether the message contains a particular text, and a Yes
                    // lets the order through.
                    bool isValidationSuccess = Validations.TraderEntitlementValidations(auctionOrder, ref msg, ConstantMessages.AuctionPendingIntermediate);
                    if (!isValidationSuccess)
                    {
                        if (msg.Remove(10).Equals(Resource_StringDecryption.LBL_WARNING))
                        {
                            msg += t.Args(typeof(b).TypeHandle, 1113416411);
                            MessageBoxResult result = MessageBox.Show(msg, t.Args(typeof(b).TypeHandle, 1113416400), MessageBoxButton.YesNo, MessageBoxImage.Question);
                            if (msg.Contains(t.Args(typeof(b).TypeHandle, 1667430518)) && MessageBoxResult.No == result)
                            {
                                intermediateRow.Reply = Resource_StringDecryption.LBL_SKIPPING + auctionOrder.ClientId_ca + t.Args(typeof(b).TypeHandle, 1113416194);
                                intermediateRow.NewRate = t.Args(typeof(b).TypeHandle, 1113416367);
                                continue;
                            }
                            else if (MessageBoxResult.No == result)
                            {
                                intermediateRow.Reply = Resource_StringDecryption.LBL_SKIPPING + auctionOrder.ClientId_ca + t.Args(typeof(b).TypeHandle, 1113416219);
                                intermediateRow.NewRate = t.Args(typeof(b).TypeHandle, 1113416367);
                                continue;
                            }

                        }
                        else
                        {
                            intermediateRow.Reply = msg;
                            intermediateRow.NewRate = t.Args(typeof(b).TypeHandle, 1113416367);
                            continue;
                        }
                    }
                    // Only rows that passed every check, or whose warnings the user accepted,
                    // reach the shared queue.
                    IntermediateAuctionOrderQueue.Add(auctionOrder);
                }
            }
            // Only the first queued request is sent here; the others remain in the public static
            // queue.
            if (IntermediateAuctionOrderQueue.Count > 0)
            {
                AR.ProcessRequest(IntermediateAuctionOrderQueue[0] as AuctionOrderModel);
            }
        }

    }
}
