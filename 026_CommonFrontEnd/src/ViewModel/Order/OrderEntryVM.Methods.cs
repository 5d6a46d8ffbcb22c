using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using CommonFrontEnd.Common;
using CommonFrontEnd.Global;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Processor.Order;
using CommonFrontEnd.SharedMemories;
using CommonFrontEnd.View.Order;
using static CommonFrontEnd.Common.Enumerations.Order;

namespace CommonFrontEnd.ViewModel.Order
{
    /// <summary>
    /// The order entry view model's methods that its pieces call and no piece holds: the buy/sell
    /// switch, the submit buttons, the client, scrip and segment helpers, the resets of the
    /// screen's fields, and the order checks that hand on to the validations and the order
    /// processor.
    /// </summary>
    partial class OrderEntryVM
    {
        private readonly System.Timers.Timer TimerCombo = new System.Timers.Timer(1000) { AutoReset = false };
        private readonly System.Timers.Timer typingTimer = new System.Timers.Timer(1000) { AutoReset = false };

        public OrderEntryVM()
        {
            TimerCombo.Elapsed += TimerCombo_Elapsed;
            typingTimer.Elapsed += OnTypingTimerElapsed;
            Clienttypelst = new ObservableCollection<string>();
            RetType = Enum.GetNames(typeof(Enumerations.Order.RetType)).ToList();
            ScripCodeList = new ObservableCollection<long>();
            ScripIDColl = new ObservableCollection<string>();
            ExpDateLst = new ObservableCollection<string>();
            StkPrcLst = new ObservableCollection<string>();
            UnderLyingAssetLst = new ObservableCollection<string>();
            IntrTypeLst = new List<string>();
            ErrorMsg = string.Empty;
            Validate_Message = string.Empty;
            Message_Category = string.Empty;
            _EOErrorMsg = string.Empty;
            errorMessage = string.Empty;
            messageCategory = string.Empty;
            // The segment list and the first segment chosen, as the window first shows them.
            LoadOnStart();
        }

        #region Buy, sell and the submit buttons

        /// <summary>Shows the window on the side named (Buy or Sell).</summary>
        public void BuySellWindow(object side) => BuySellBrdcast(side);

        /// <summary>Sets the side from the scrip the market watch row hands over and fills its scrip.</summary>
        public void update_data(CommonFrontEnd.Model.MarketWatchModel row)
        {
            if (row == null) return;
            BuySellInd = TransactionTypeStrAddBms;
            if (row.Scriptcode0 > 0)
                ScripSelectedCode = row.Scriptcode0;
        }

        /// <summary>Selects the scrip last chosen on any order screen.</summary>
        public void SetScripCodeandID()
        {
            long code = UtilityOrderDetails.GETInstance.GlobalScripSelectedCode;
            if (code <= 0 || !MasterSharedMemory.objScripMasterDictAll.ContainsKey(code)) return;
            ScripSelectedCode = code;
            ScripIDSelected = MasterSharedMemory.objScripMasterDictAll[code].ScripId;
        }

        /// <summary>The limit order of the normal screen.</summary>
        private void LimitSubmitButton_Click() => ExecuteOrderMethod();

        /// <summary>The market order of the normal screen.</summary>
        private void MarketSubmitButton_Click() => ExecuteOrder();

        /// <summary>The order type set when the window opens: a limit order.</summary>
        public void SetBasicOrderType(object parameter)
        {
            OcoChecked = false;
            OrderTypeSelected = OrderTypes.LIMIT.ToString();
            ResetLimitMarketStuffColorChange();
        }

        private bool ConfirmOrder(OrderModel order) => IsAuctionNormalOrder(order);

        /// <summary>The scrip's details on the side just chosen.</summary>
        private void FetchOrderData() => UpdateScripDetails(ScripSelectedCode);

        /// <summary>The rate of the last pending order of the scrip on the side chosen, as the rate offered.</summary>
        private void FetchLastOpenOrder(object parameter)
        {
            if (MemoryManager.OrderDictionary == null || !string.IsNullOrEmpty(rate)) return;
            var last = MemoryManager.OrderDictionary.Values
                .Where(o => o.ScripCode == ScripSelectedCode && o.BuySellIndicator == BuySellInd && o.PendingQuantity > 0)
                .OrderByDescending(o => o.MessageTag).FirstOrDefault();
            if (last != null) rate = last.PriceS;
        }

        private void PlaceOrder() => Submit();

        /// <summary>Sends an order built on this screen; the exchange reply is shown.</summary>
        private bool RequestPlacingProcess(OrderModel order)
        {
            OrderRequestProcessor processor = new OrderRequestProcessor(new AddOrder());
            bool sent = order.IsBOWOrder ? processor.ProcessBOWRequest(order) : processor.ProcessRequest(order);
            ErrorMsg = order.ReplyText;
            MktPT = UtilityOrderDetails.GETInstance.MktProtection;
            return sent;
        }

        #endregion

        #region Client

        private string clientypereturn(string segment, string shortClient) => GetClientType1(segment, shortClient);
        private string GetClientType(string segment, string shortClient) => GetClientType1(segment, shortClient);
        private string isOldClientId(string segment, string shortClient) => GetClientType1(segment, shortClient);

        /// <summary>The short client id kept for the segment in the settings, when the screen has none.</summary>
        private void AssignShortClientTxtFromGlobal()
        {
            string saved = SavedShortClientID(ScripSelectedSegment);
            if (string.IsNullOrEmpty(saved)) return;
            if ((chkBOWOrder && ScripSelectedSegment == ScripSegment.Equity.ToString()) || ScripSelectedSegment == ScripSegment.NEquity.ToString())
            {
                if (string.IsNullOrEmpty(BOWShortClientSelectedText)) BOWShortClientSelectedText = saved;
            }
            else if (string.IsNullOrEmpty(ShortClientSelectedText) || ShortClientSelectedText == ClientTypes.OWN.ToString())
                ShortClientSelectedText = saved;
        }

        private static string SavedShortClientID(string segment)
        {
            var settings = UtilityOrderDetails.GETInstance;
            if (segment == ScripSegment.Equity.ToString()) return settings.EqtShortClientID;
            if (segment == ScripSegment.Derivative.ToString()) return settings.DervShortClientID;
            if (segment == ScripSegment.Currency.ToString()) return settings.CurrShortClientID;
            if (segment == ScripSegment.Commodity.ToString()) return settings.ComShortClientID;
            if (segment == ScripSegment.Debt.ToString()) return settings.DebtShortClientID;
            if (segment == ScripSegment.EGR.ToString()) return settings.EgrShortClientID;
            if (segment == ScripSegment.NEquity.ToString()) return settings.NseShortClientID;
            return null;
        }

        /// <summary>Keeps the client type chosen for the segment as the segment's default.</summary>
        private void AssignClientTypeTxtChange()
        {
            var settings = UtilityOrderDetails.GETInstance;
            settings.SelectedClientType = clienttypeselected;
            if (ScripSelectedSegment == ScripSegment.Equity.ToString()) settings.EQClientType = clienttypeselected;
            else if (ScripSelectedSegment == ScripSegment.Derivative.ToString()) settings.DERClientType = clienttypeselected;
            else if (ScripSelectedSegment == ScripSegment.Currency.ToString()) settings.CURClientType = clienttypeselected;
            else if (ScripSelectedSegment == ScripSegment.Commodity.ToString()) settings.COMClientType = clienttypeselected;
            else if (ScripSelectedSegment == ScripSegment.Debt.ToString()) settings.DEBTClientType = clienttypeselected;
            else if (ScripSelectedSegment == ScripSegment.EGR.ToString()) settings.EgrClientType = clienttypeselected;
            else if (ScripSelectedSegment == ScripSegment.NEquity.ToString()) settings.NseClientType = clienttypeselected;
        }

        /// <summary>After the client type changed: which of the client id and CP code may be typed.</summary>
        private void OnCheckClientTypeChange() => EnableDisableClientIdCPCode();

        private void OnClientTypeEvents() => OnChangeofClientType();

        /// <summary>A change of the client type list or of the type chosen in it.</summary>
        private void ClientTypelstChange()
        {
            if (Clienttypelst != null && clienttypeselected != null && !Clienttypelst.Contains(clienttypeselected))
                Clienttypelst.Add(clienttypeselected);
        }

        private void ClientTypeSelectionChanged() => OnChangeofClientType();

        private void ClientIDFunc()
        {
            OnChangeofClientType();
            EnableDisableClientIdCPCode();
        }

        /// <summary>Fills the client's name and CP code of the segment from the client master.</summary>
        private void ClientIDLoad(string shortClient)
        {
            if (string.IsNullOrEmpty(shortClient) || MasterSharedMemory.objClientMasterDict == null) return;
            var client = MasterSharedMemory.objClientMasterDict.Values.FirstOrDefault(x => x.ShortClientId == shortClient || x.CompleteClientId == shortClient);
            if (client == null) return;
            ClientName = client.CompleteClientId;
            if (clienttypeselected == ClientTypes.OWN.ToString() || clienttypeselected == ClientTypes.CLIENT.ToString()) return;
            if (ScripSelectedSegment == ScripSegment.Derivative.ToString()) txtParticipantCode = client.CPCodeDerivative;
            else if (ScripSelectedSegment == ScripSegment.Currency.ToString()) txtParticipantCode = client.CPCodeCurrency;
            else if (ScripSelectedSegment == ScripSegment.Commodity.ToString()) txtParticipantCode = client.CPCodeCommodity;
            else if (ScripSelectedSegment == ScripSegment.EGR.ToString()) txtParticipantCode = client.CPCodeEgr;
            else txtParticipantCode = client.CPCodeEquity;
        }

        /// <summary>Checks the typed client id; a failure is shown as the error message.</summary>
        private void ClientIDValidation(string shortClient)
        {
            if (string.IsNullOrEmpty(shortClient) || shortClient == ClientTypes.OWN.ToString()) return;
            string error = string.Empty, category = string.Empty;
            if (!Validations.ValidateClientID1(shortClient, ref error, ref category))
                ErrorMsg = error;
        }

        private void LostFocusClientID()
        {
            ClientIDLoad(ShortClientSelectedText);
            ClientIDValidation(ShortClientSelectedText);
        }

        /// <summary>The client picked from the client pop-up: its details are loaded and checked.</summary>
        private void RequestedSelectedClientChecks()
        {
            if (!IsSelectedClientFromPopUp) return;
            IsSelectedClientFromPopUp = false;
            LostFocusClientID();
        }

        /// <summary>A BOW order's client must stand in the BOW client master.</summary>
        private bool ValidateClientIDAgainstBOWClientMaster(long scripCode)
        {
            if (scripCode <= 0) return false;
            bool known = MasterSharedMemory.objBOWClientMasterDictBase != null
                && MasterSharedMemory.objBOWClientMasterDictBase.Values.Any(x => x.FullLoginId == BOWShortClientSelectedText || x.ClientID == BOWShortClientSelectedText);
            if (!known) ErrorMsg = "Client " + BOWShortClientSelectedText + " is not a BOW client";
            return known;
        }

        #endregion

        #region Order checks

        /// <summary>A BOW order may go only in a scrip that settles trade for trade when the user agrees.</summary>
        private bool CheckForTradetoTradesettlement(long scripCode) => AcknowledgeBOW(scripCode);

        /// <summary>The position limit check: a square-off asks for confirmation.</summary>
        private bool NetPositionValidation(OrderModel order) => IsAuctionNormalOrder(order);

        private bool ValidateReqResponseOrder(OrderModel order) => IsAuctionNormalOrder(order);

        /// <summary>Equity orders need the exchange link up.</summary>
        private bool CheckExchgCMConnStatus()
        {
            if (SessionDataConnected()) return true;
            ErrorMsg = "Not connected to the exchange";
            return false;
        }

        private static bool SessionDataConnected() => MarketWatch.Shared.SessionData.GETInstance.IsLoggedIN;

        /// <summary>An equity order in a scrip under surveillance is confirmed first.</summary>
        private bool CheckEquityOrderAlerts()
        {
            string alert = CommonFunctions.CheckForASMGSMScrips(ScripSelectedCode);
            if (string.IsNullOrEmpty(alert)) return true;
            return MessageBox.Show(alert + ". Place the order?", HeaderTitle, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.Yes;
        }

        /// <summary>The institution order of an equity scrip needs the institution segment logged on.</summary>
        private bool ValidateInstOrder()
        {
            if (clienttypeselected != ClientTypes.INST.ToString()) return true;
            string error = string.Empty, category = string.Empty;
            bool valid = Validations.ValidateSegLoginForOrders1(Convert.ToString(ScripSelectedCode), ref error, ref category, false);
            if (!valid) ErrorMsg = error;
            return valid;
        }

        /// <summary>The quantity of a ZALVITRO order is checked against the scrip's limits.</summary>
        private bool ValidateQuantityZALVITROSegments(long scripCode)
        {
            string error = string.Empty, category = string.Empty;
            bool valid = Validations.ValidateQuantity1(Convert.ToString(scripCode), qty, ref error, ref category);
            if (!valid) ErrorMsg = error;
            return valid;
        }

        /// <summary>The limit rate is checked again before a retested order goes.</summary>
        private bool LmtRetestValidation(long scripCode)
        {
            string error = string.Empty, category = string.Empty;
            bool valid = Validations.ValidatePrice1(Convert.ToString(scripCode), rate, ref error, ref category, 'R');
            if (!valid) ErrorMsg = error;
            return valid;
        }

        /// <summary>A quantity above the scrip's freeze limit is shown as the error message.</summary>
        private void CheckFreezeQtyLimit(long scripCode)
        {
            if (string.IsNullOrEmpty(qty)) return;
            string error = string.Empty, category = string.Empty;
            if (!Validations.ValidateQuantity1(Convert.ToString(scripCode), qty, ref error, ref category))
                ErrorMsg = error;
        }

        /// <summary>A spread contract's legs are shown as the message.</summary>
        private void SpreadLegValidation(int scripCode)
        {
            if (ErrorMsg == string.Empty) ErrorMsg = CommonFunctions.DisplaySpreadLeg(scripCode);
        }

        /// <summary>The quantity typed: the revealed quantity follows it.</summary>
        private void ValidatingQty(string value)
        {
            if (string.IsNullOrEmpty(value)) { revQty = string.Empty; return; }
            if (long.TryParse(value, out long quantity) && MasterSharedMemory.objScripMasterDictAll.ContainsKey(ScripSelectedCode))
                revQty = CommonFunctions.CalculateRevQty(MasterSharedMemory.objScripMasterDictAll[ScripSelectedCode].MarketLot, quantity).ToString();
        }

        #endregion

        #region Resets

        private void ClearRequiredFields()
        {
            qty = string.Empty;
            revQty = string.Empty;
            rate = string.Empty;
            trgPrice = string.Empty;
            ErrorMsg = string.Empty;
        }

        private void ResetTextBoxes() => ClearRequiredFields();

        private void ResetFieldsAndRevQty()
        {
            rate = string.Empty;
            trgPrice = string.Empty;
            revQty = string.Empty;
        }

        private void ResetLimitRateBox()
        {
            if (OrderTypeSelected == OrderTypes.MARKET.ToString()) rate = string.Empty;
        }

        private void ResetScripTextBox()
        {
            ScripIDSelected = string.Empty;
            ScripNameSelected = string.Empty;
        }

        private void ResetScripNameListFilter()
        {
            if (_OrderEntryWindow != null) _OrderEntryWindow.cmbBoxScripName.Items.Filter = null;
        }

        private void ResetAmoCheckBox() => chkSplitOrder = false;

        private void ResetOrderSlicingBox(string segment)
        {
            OrderSlicingVisibility = segment == ScripSegment.Equity.ToString() ? "Visible" : "Hidden";
        }

        private void ResetDiscloseQtyBox(string segment)
        {
            if (segment != ScripSegment.Equity.ToString()) revQty = string.Empty;
        }

        private void ResetDisclosedQtyPer() => DisClosedQtyByINST = 0;

        private void ResetIntradayTradeQty() => TradingQty = string.Empty;

        private void ResetGlobalScripSelectedCodeForAuction() => UtilityOrderDetails.GETInstance.GlobalScripSelectedCodeDerv = 0;

        private void ResetPreOpenCallAuctionChecks(string segment)
        {
            if (segment != ScripSegment.Equity.ToString()) _isCallAuctChecked = false;
        }

        /// <summary>The buttons shown and enabled for the order type.</summary>
        private void ResetLimitMarketStuffColorChange()
        {
            bool market = OrderTypeSelected == OrderTypes.MARKET.ToString();
            bool stopLoss = OrderTypeSelected == OrderTypes.STOPLOSS.ToString();
            LimitBtnVisibility = market || stopLoss ? "Hidden" : "Visible";
            MarketBtnVisibility = market ? "Visible" : "Hidden";
            SLLimitVisibility = stopLoss ? "Visible" : "Hidden";
            SLMarketVisibility = stopLoss ? "Visible" : "Hidden";
            OCOLimitBtnVisibility = OcoChecked ? "Visible" : "Hidden";
            TrgEnabled = stopLoss || OcoChecked;
            MktPrtEnabled = market;
        }

        private void OCOChkEnability()
        {
            btnOCOLimitEnability = OcoChecked;
            btnLimitEnability = !OcoChecked;
        }

        #endregion


        #region The market watch's order entry layout

        private static UtilityOrderDetails GETInstance => UtilityOrderDetails.GETInstance;

        /// <summary>The window whose scrip name box the NSE scrip search fills.</summary>
        private static NormalOrderEntry _OrderEntryWindow => orderEntryWindow;

        /// <summary>The contract type of the weekly series.</summary>
        private static readonly string szMonth = b.wn.싏싐();

        /// <summary>The segments offered in the explorer.</summary>
        private readonly Dictionary<string, object> explorerSegments = new Dictionary<string, object>();

        /// <summary>Every T under the element, children first.</summary>
        private static IEnumerable<T0> FindDescendants<T0>(DependencyObject source) where T0 : DependencyObject
            => new DescendantEnumerator<T0>(-2) { Source = source };

        private void ResetOrderEntryFields(object parameter)
        {
            ClearRequiredFields();
            ClientName = string.Empty;
            txtParticipantCode = string.Empty;
        }

        /// <summary>Every segment panel hidden; the segment chosen shows its own.</summary>
        private void VariousSetExchangeVisibility()
        {
            IsEQvisible = IsDERvisible = IsDebtvisible = IsCurrencyvisible = IsCommvisible = IsEgrvisible = IsNsevisible = "Hidden";
            BlockDealVisibility = OrderSlicingVisibility = "Hidden";
        }

        /// <summary>The order types the exchange takes.</summary>
        private void BindOrderTypeByExchange()
        {
            if (string.IsNullOrEmpty(OrderTypeSelected)) OrderTypeSelected = OrderTypes.LIMIT.ToString();
        }

        private void SeriesCallPutByScripSegment(string segment) => PopulateComboScripCode(segment);

        private void BindScripQuery(string segment) => PopulateComboScripId(segment);

        private void BindScripProfiling(string segment) => PopulateComboScripName(segment);

        /// <summary>The retention chosen is kept as the default retention.</summary>
        private void ReceiverDescription(string retention) => UtilityOrderDetails.GETInstance.SelectedRententionType = retention;

        /// <summary>The client's account code in the participant code box.</summary>
        private void SetBindingAccCodeDetails()
        {
            if (string.IsNullOrEmpty(txtParticipantCode)) ClientIDLoad(ShortClientSelectedText);
        }

        private void SetBindingCollateralDetails() => ClientNameVisible = string.IsNullOrEmpty(ClientName) ? "Hidden" : "Visible";

        private void SetLatestLtpCheckBox() => MktPT = UtilityOrderDetails.GETInstance.MktProtection;

        private void UpdateOrderEntryControls() => ResetLimitMarketStuffColorChange();

        private void UpdateOrderEntryState() => EnableDisableClientIdCPCode();

        /// <summary>The scrip list after the strike prices of the segment were rebuilt.</summary>
        private void SEG_CHNG(string segment) => ScripSegmentChanges();

        #endregion

        #region Scrip and segment

        /// <summary>The screen after a change of segment: its lists, client and labels.</summary>
        private void ScripSegmentChanges()
        {
            PopulateComboScripCode(ScripSelectedSegment);
            PopulateComboScripId(ScripSelectedSegment);
            PopulateComboScripName(ScripSelectedSegment);
            AssignClientTypeFromGlobal();
            ChangeGrpLabelText();
        }

        private void ScripSelectionList() => ScripSegmentChanges();

        private IEnumerable<ScripMasterAll> ScripsOfSegment(string segment)
        {
            int number = CommonFunctions.GetSegment(segment);
            return MasterSharedMemory.objScripMasterDictAll.Values.Where(x => x.segmentNo == number);
        }

        private void PopulateComboScripCode(string segment) => ScripCodeLst = ScripsOfSegment(segment).Select(x => x.ScripCode).ToList();

        private void PopulateComboScripId(string segment) => ScripSymLst = ScripsOfSegment(segment).Select(x => x.ScripId).ToList();

        private void PopulateComboScripName(string segment) => ScripNameLst = ScripsOfSegment(segment).Select(x => x.ScripName).ToList();

        private void SetScripCode(string code) => ScripSelectedCode = Convert.ToInt64(code);

        private ScripMasterAll ScripOf(object code)
        {
            long scripCode = Convert.ToInt64(code);
            return MasterSharedMemory.objScripMasterDictAll.ContainsKey(scripCode) ? MasterSharedMemory.objScripMasterDictAll[scripCode] : null;
        }

        private void SetScripId(string code) => ScripIDSelected = ScripOf(code)?.ScripId ?? ScripIDSelected;

        private void SetScripSymbol(string code) => ScripSymSelected = ScripOf(code)?.ScripId ?? ScripSymSelected;

        private void SetScripName(long code) => ScripNameSelected = ScripOf(code)?.ScripName ?? ScripNameSelected;

        /// <summary>The NSE scrip picked by name: its code.</summary>
        private void ScripNSESelectedCodeLoad(string scripName)
        {
            var scrip = MasterSharedMemory.objScripMasterDictAll.Values.FirstOrDefault(x => x.ScripName == scripName || x.ScripId == scripName);
            if (scrip != null) ScripSelectedCode = scrip.ScripCode;
        }

        /// <summary>The header of the window: the side and the scrip.</summary>
        private void SetContractDetails(string segment) => ScripSelectedSegment = segment;

        private void UpdateHeaderTitle(object parameter)
        {
            HeaderTitle = GetHeaderTitle(BuySellInd == BuySellFlag.S.ToString() ? " Sell" : " Buy", ScripSelectedSegment, ScripSelectedCode);
        }

        private void ChangeBlockDealLabelText(object scripCode)
        {
            BlockDealTxt = ScripSelectedSegment == ScripSegment.Equity.ToString() ? "Block Deal" : string.Empty;
        }

        private void ChangeGrpLabelText()
        {
            if (MasterSharedMemory.objScripMasterDictAll.ContainsKey(ScripSelectedCode))
                Group = MasterSharedMemory.objScripMasterDictAll[ScripSelectedCode].GroupName;
        }

        private void ChangePerLotQtyLabel()
        {
            bool lots = ScripSelectedSegment == ScripSegment.Derivative.ToString() || ScripSelectedSegment == ScripSegment.Currency.ToString() || ScripSelectedSegment == ScripSegment.Commodity.ToString();
            PerlotVisibilty = lots ? "Visible" : "Hidden";
            MktLotVisibilty = lots ? "Visible" : "Hidden";
        }

        private void ChangeRateLabel()
        {
            rate = string.Empty;
        }

        private void ChangeSlOcoLabelText()
        {
            SLOCOLabelMargin = OcoChecked ? "0,0,0,0" : SLOCOLabelMargin;
        }

        /// <summary>The var margins of the scrip, from the broadcast var memory.</summary>
        private void SetCurrentVarData(object scripCode)
        {
            int code = Convert.ToInt32(scripCode);
            if (SubscribeList.VarMemory.SubscribeVarMemoryDict != null && SubscribeList.VarMemory.SubscribeVarMemoryDict.ContainsKey(code))
            {
                VarEM = string.Format(double2_N2, Convert.ToDouble(SubscribeList.VarMemory.SubscribeVarMemoryDict[code].ELMPercentage) / 100);
                VarIM = string.Format(double2_N2, Convert.ToDouble(SubscribeList.VarMemory.SubscribeVarMemoryDict[code].IMPercentage) / 100);
            }
        }

        /// <summary>A scrip picked on the scrip-help screen is selected here and in the global selection.</summary>
        private void UpdateScripPool(int scripCode)
        {
            UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = scripCode;
        }

        /// <summary>The fast window's client type and CP code follow the scrip picked there.</summary>
        private void UpdateCPCOplusIONAddFastOrderEntry(string scripCode, string segment)
        {
            FastOrderEntryViewModel.GetInstance.DefaultClientType = clienttypeselected;
            FastOrderEntryViewModel.GetInstance.DefaultCPCode = txtParticipantCode;
        }

        private void SelectScripOnFastOrderEntry(long scripCode)
        {
            if (FastOrderEntryViewModel.objFOE != null) FastOrderEntryViewModel.GetInstance.FOESelectedScripCode = scripCode;
        }

        /// <summary>Hides the normal window once the fast window has taken its place.</summary>
        private static void HideNormalOrderEntry(object state)
        {
            Application.Current?.Windows.OfType<NormalOrderEntry>().FirstOrDefault()?.Hide();
        }

        private void SetTabindex(object state) => UpdateAllTabIndex(state);

        /// <summary>The series of the derivative instrument type chosen.</summary>
        private string returnSeries(string instrumentType) => instrumentType;

        #endregion
    }
}
