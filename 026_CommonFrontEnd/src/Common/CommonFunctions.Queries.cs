using BroadcastMaster;
using BroadcastReceiver;
using CommonFrontEnd.Model.Auction;
using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.SharedMemories;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// The market data a screen asks for (market picture and best five queries, last traded and
    /// underlying prices, open interest, market volume), the ZALVITRO/NSE scrip code pairs, the
    /// column profiles kept in the settings database, and the messages the screens share.
    /// </summary>
    public static partial class CommonFunctions
    {
        public static ObservableCollection<AuctionOrderModel> SuccessAuctionCollection = new ObservableCollection<AuctionOrderModel>();

        /// <summary>Retries the institution login until the institution server answers.</summary>
        public static System.Timers.Timer InstLogintimer;

        private static ScripDetails Broadcast(long scripCode)
        {
            ScripDetails details;
            return BroadcastMasterMemory.objScripDetailsConDict.TryGetValue((int)scripCode, out details) ? details : null;
        }

        #region Market queries

        /// <summary>Asks the exchange for the scrip's market picture; false when it could not be sent.</summary>
        public static bool MarketPicQuery(int scripCode)
        {
            if (scripCode <= 0) return false;
            QUERYPCASMKTINFOREQ request = new QUERYPCASMKTINFOREQ { NoOfScrips_s = 1, ScripCodes_la = scripCode, MessageTag = scripCode };
            return new Utility.MemberQuery(new Processor.Order.MemberQuery()).SendRequest(request) >= 0;
        }

        /// <summary>The best five query of the screens that walk a list of scrips (basket, batch).</summary>
        public static void AuctionMemberQueryBF(int scripCode) { MarketPicQuery(scripCode); }

        /// <summary>Asks for the best five of the scrip unless its broadcast already came.</summary>
        public static void CallBestFiveUsingScripCode(int scripCode)
        {
            ScripDetails details = Broadcast(scripCode);
            if (details == null || !details.HasBroadcastCome) MarketPicQuery(scripCode);
        }

        public static void CallBestFiveUsingScripCodeForBasket(int scripCode) { MarketPicQuery(scripCode); }

        public static void CallAuctionBestFiveUsingScripCode(int scripCode) { ViewModel.Auction.AuctionDetVM.AuctionMemberQueryBF(scripCode); }

        /// <summary>Queues the scrips for market picture queries, one sent now and the next on each reply.</summary>
        public static void RequestLTPOrClosePrice(List<int> scripCodes, string screen)
        {
            if (scripCodes == null || scripCodes.Count == 0) return;
            lock (TouchLineScripQueryList)
                TouchLineScripQueryList.AddRange(scripCodes.Where(c => !TouchLineScripQueryList.Contains(c)));
            while (TouchLineScripQueryList.Count > 0)
            {
                int scripCode = TouchLineScripQueryList[0];
                if (MarketPicQuery(scripCode)) break;
                TouchLineScripQueryList.RemoveAt(0);
            }
        }

        #endregion

        #region Broadcast values

        public static string GetLTPBSENSEBCast(int scripCode) { return GetLTPBCast(scripCode); }

        public static string ConvertPricefrom_Paisa(double price, int decimals) { return PaiseToRuppeConvertor(price, decimals); }

        public static long GetOI(long scripCode, string exchange, object segment) { long oi; return long.TryParse(Broadcast(scripCode)?.OI, out oi) ? oi : 0; }

        public static long GetOIValue(long scripCode, string exchange, object segment) { return Broadcast(scripCode)?.OIValue ?? 0; }

        /// <summary>The change of the open interest since the previous day's close (kept by the broadcast as its previous value).</summary>
        public static long GetOIChange(long scripCode, string exchange, object segment)
        {
            ScripDetails details = Broadcast(scripCode);
            long previous, oi;
            if (details == null || !long.TryParse(details.OI, out oi)) return 0;
            return oi - (long.TryParse(details.pqfactor, out previous) ? previous : oi);
        }

        public static long GetOpenInterest(long scripCode, string exchange, object segment) { return GetOI(scripCode, exchange, segment); }

        public static long GetOpenInterestData(long scripCode, object touchlineMemory, object segment) { return GetOI(scripCode, Enumerations.Exchange.ZALVITRO.ToString(), segment); }

        public static long SelectAddAndSubMarketQty(long scripCode, string marketType, string segment) { return GetOI(scripCode, Enumerations.Exchange.ZALVITRO.ToString(), segment); }

        /// <summary>The daily price range (DPR) band of the scrip: its upper circuit limit.</summary>
        public static long GetDPR(long scripCode, string exchange, string band)
        {
            ScripDetails details = Broadcast(scripCode);
            if (details == null) return 0;
            return (band ?? string.Empty).ToLowerInvariant().Contains("low") ? details.LowerCktLmt_l : details.UpperCktLmt_l;
        }

        /// <summary>The market volume traded in the scrip so far.</summary>
        public static long GetMktVolBasedonScripcode(string scripCode)
        {
            long code;
            return long.TryParse(scripCode, out code) ? Broadcast(code)?.TradedVolume_l ?? 0 : 0;
        }

        /// <summary>The underlying asset's scrip code of a derivative (the scrip itself otherwise).</summary>
        public static long GetAssetTokenNumber(long scripCode, string segment, string instrumentType)
        {
            DerivativeMasterBase derivative;
            if (MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO != null && MasterSharedMemory.objMasterDerivativeDictBaseZALVITRO.TryGetValue(scripCode, out derivative)) return derivative.AssestTokenNum;
            CurrencyMasterBase currency;
            if (MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO != null && MasterSharedMemory.objMasterCurrencyDictBaseZALVITRO.TryGetValue(scripCode, out currency)) return currency.AssestTokenNum;
            return scripCode;
        }

        /// <summary>The last traded price of the underlying asset (spot price) as text.</summary>
        public static string GetSpotprice(int assetScripCode, string instrumentType) { return GetLTPBCast(assetScripCode); }

        public static string GetCurrencyUnderlyingValue(int scripCode, long assetScripCode) { return UnderlyingValue(scripCode, assetScripCode); }

        public static string GetCommodityUnderlyingValue(int scripCode, long assetScripCode) { return UnderlyingValue(scripCode, assetScripCode); }

        private static string UnderlyingValue(int scripCode, long assetScripCode)
        {
            ScripDetails details = Broadcast(scripCode);
            if (details != null && details.UnderlyingLTP != 0) return DisplayInDecimalFormat(details.UnderlyingLTP, GetDecimal(scripCode));
            return GetLTPBCast((int)assetScripCode);
        }

        /// <summary>The broadcast segment number of the scrip (as GetSegmentFromScripCode).</summary>
        public static int GetBroadcastSegmentFromScripCode(long scripCode) { return GetSegmentFromScripCode(scripCode); }

        /// <summary>The scrip code the other book (BOW) knows the scrip by: its NSE code when it has one.</summary>
        public static long GetInternalToken(long scripCode)
        {
            long nseScripCode = GetNSEScripCodeForZALVITROScripCode(scripCode).Item1;
            return nseScripCode != 0 ? nseScripCode : scripCode;
        }

        /// <summary>The unit the scrip's price is quoted in (its face value unit).</summary>
        public static string GetQuoteUnitByScripCode(long scripCode)
        {
            ScripDetails details = Broadcast(scripCode);
            return details == null || details.Unit_c == '\0' ? string.Empty : details.Unit_c.ToString();
        }

        /// <summary>The scrip's corporate action (its purpose), from the corporate action master.</summary>
        public static string GetCorpAction(long scripCode)
        {
            string scripId = GetScripId(scripCode);
            CommonFrontEnd.Model.CorporateAction.CorporateActionModel action;
            return MasterSharedMemory.objCorpActZALVITRO != null && MasterSharedMemory.objCorpActZALVITRO.TryGetValue(scripId, out action) ? action.purposeOrEvent : string.Empty;
        }

        #endregion

        #region ZALVITRO and NSE scrip codes

        /// <summary>The NSE scrip code (with its id and ISIN) of a ZALVITRO scrip, through the ISIN both share.</summary>
        public static Tuple<long, string, string> GetNSEScripCodeForZALVITROScripCode(long scripCode)
        {
            string isin = GetISIN(scripCode, Enumerations.Exchange.ZALVITRO.ToString(), null);
            ScripMasterBase nse = string.IsNullOrEmpty(isin) || MasterSharedMemory.objMastertxtDictBaseNSE == null ? null
                : MasterSharedMemory.objMastertxtDictBaseNSE.Values.FirstOrDefault(m => m.IsinCode == isin);
            return nse == null ? Tuple.Create(0L, string.Empty, isin) : Tuple.Create(nse.ScripCode, nse.ScripId, isin);
        }

        /// <summary>The scrip code that has the ISIN in the exchange's master (0 when none).</summary>
        public static long GetNSEScripCodeFromISIN(string isin, string exchange)
        {
            Dictionary<long, ScripMasterBase> master = exchange == Enumerations.Exchange.NSE.ToString() ? MasterSharedMemory.objMastertxtDictBaseNSE : MasterSharedMemory.objMastertxtDictBaseZALVITRO;
            ScripMasterBase row = master?.Values.FirstOrDefault(m => m.IsinCode == isin);
            return row == null ? 0 : row.ScripCode;
        }

        public static long GetZALVITROScripCodeFromNSEISIN(string isin, string exchange) { return GetNSEScripCodeFromISIN(isin, Enumerations.Exchange.ZALVITRO.ToString()); }

        public static int GetAuctionScripCodeFromScripID(string scripId) { return (int)GetScripCodeFromScripID(scripId); }

        #endregion

        #region Blocks, surveillance and block deals

        /// <summary>True when the user blocked the scrip (its id in ScripBlockLst), with a message.</summary>
        public static bool GetStatusForScripBlockByUser(long scripCode, int subscription = 0)
        {
            string scripId = GetScripId(scripCode);
            if (!ScripBlockLst.Contains(scripId) && !ScripBlockLst.Contains(scripCode.ToString(CultureInfo.InvariantCulture))) return false;
            MessageBox.Show(scripId + " is blocked.", "Scrip blocked", MessageBoxButton.OK, MessageBoxImage.Information);
            return true;
        }

        public static void MessageForScripGroupBlockUnblock()
        {
            if (Scrip4L6LBlock) MessageBox.Show("Some scrip groups are blocked for this user.", "Scrip group block", MessageBoxButton.OK, MessageBoxImage.Information);
        }

        /// <summary>The blocked scrips of the user, read from the settings at login.</summary>
        public static void BlockUnblockScripGrpOnLoginCheck()
        {
            string blocked = ViewModel.MainWindowVM.parserOS.GetSetting("ScripBlock", "Scrips");
            ScripBlockLst = string.IsNullOrEmpty(blocked) ? new List<string>() : blocked.Split(',').Select(s => s.Trim()).Where(s => s.Length > 0).ToList();
            Scrip4L6LBlock = ScripBlockLst.Count > 0;
        }

        public static void UpdateBlockDealScrip(long scripCode)
        {
            lock (ViewModel.MainWindowVM.BlockDealScrip)
                ViewModel.MainWindowVM.BlockDealScrip[(int)scripCode] = GetScripId(scripCode);
        }

        private static ASMGSM Surveillance(long scripCode)
        {
            ASMGSM flags;
            return MasterSharedMemory.objASMGSMMasterDict != null && MasterSharedMemory.objASMGSMMasterDict.TryGetValue(scripCode, out flags) && (flags.ASM > 0 || flags.GSM > 0 || flags.ESM > 0) ? flags : null;
        }

        /// <summary>The surveillance stages (ASM, GSM, ESM) the scrip is under; empty when none.</summary>
        public static string CheckForASMGSMScrips(long scripCode)
        {
            ASMGSM flags = Surveillance(scripCode);
            if (flags == null) return string.Empty;
            List<string> stages = new List<string>();
            if (flags.ASM > 0) stages.Add("ASM stage " + flags.ASM);
            if (flags.GSM > 0) stages.Add("GSM stage " + flags.GSM);
            if (flags.ESM > 0) stages.Add("ESM stage " + flags.ESM);
            return GetScripId(scripCode) + " is under " + string.Join(", ", stages);
        }

        /// <summary>True to go on with the order: the scrip is under no surveillance, or the user confirms.</summary>
        public static bool ASMGSMErrorMessage(long scripCode, string segment, string windowName)
        {
            string stages = CheckForASMGSMScrips(scripCode);
            return stages.Length == 0 || MessageBox.Show(stages + ". Place the order?", windowName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.Yes;
        }

        #endregion

        #region Institution messages

        /// <summary>Starts the institution login retries (every 30 s, at most three) when the server is away.</summary>
        public static void IntiateAutoInstRequest()
        {
            if (InstLogintimer == null)
            {
                InstLogintimer = new System.Timers.Timer(30000) { AutoReset = true };
                InstLogintimer.Elapsed += (sender, e) =>
                {
                    if (SIngletonClass.GETInstance.IsInstServerConnected || SIngletonClass.GETInstance.AutoInstRequestCount > 3) { InstLogintimer.Stop(); return; }
                    SIngletonClass.GETInstance.IsInstLoginRequestSent = true;
                    ViewModel.MainWindowVM.GetInstance.CheckBoltAdminRegistered();
                };
            }
            InstLogintimer.Start();
        }

        /// <summary>
        /// The role name of an institution login's role code (the codes a dealer or trader is
        /// registered with): 0 and 1 chief dealer, 2 dealer, 3 admin view, 4 trader, 5 institution admin.
        /// </summary>
        public static string GetRole(short role)
        {
            switch (role)
            {
                case 0:
                case 1: return ConstantMessages.ChiefDealer;
                case 2: return Dealer;
                case 3: return ConstantMessages.AdminView;
                case 4: return ConstantMessages.Trader;
                case 5: return ConstantMessages.InstAdmin;
                default: return role.ToString(CultureInfo.InvariantCulture);
            }
        }

        /// <summary>Says so when the institution server is not connected.</summary>
        public static void IsInstServerConnectedCheck()
        {
            if (!SIngletonClass.GETInstance.IsInstServerConnected)
                MessageBox.Show("The institution server is not connected.", "Institution", MessageBoxButton.OK, MessageBoxImage.Warning);
        }

        /// <summary>True (with a message) when the dealer of the window is suspended or inactive.</summary>
        public static bool IsDealerActiveOrSuspend(string windowTitle)
        {
            int key = SIngletonClass.GETInstance.InstId * 10000 + SIngletonClass.GETInstance.DealerId;
            Model.Institution.DealerTraderModel dealer;
            if (!ViewModel.MainWindowVM.GetInstance.DealerMemory.TryGetValue(key, out dealer) || dealer.UserStatus == 1) return false;
            MessageBox.Show("The dealer is not active.", windowTitle, MessageBoxButton.OK, MessageBoxImage.Warning);
            return true;
        }

        /// <summary>True (with a message) when the instruction was created on the trader's side, which the institution cannot change.</summary>
        public static bool CheckInstructionFromTraderside(int createdMemberBy)
        {
            if (createdMemberBy == 0 || createdMemberBy == SIngletonClass.GETInstance.InstId) return false;
            MessageBox.Show("The instruction was created by the trader and cannot be changed here.", "Instruction", MessageBoxButton.OK, MessageBoxImage.Information);
            return true;
        }

        public static void InactiveInstructionValidation(int splitId)
        {
            MessageBox.Show("Instruction " + splitId + " is not active.", "Instruction", MessageBoxButton.OK, MessageBoxImage.Information);
        }

        public static void IsOrderSlicingRunningMessage()
        {
            MessageBox.Show("Order slicing is running for the instruction.", "Order slicing", MessageBoxButton.OK, MessageBoxImage.Information);
        }

        public static void MessageForInternalRemarksParentInstruction()
        {
            MessageBox.Show("Enter the internal remarks of the parent instruction.", "Parent instruction", MessageBoxButton.OK, MessageBoxImage.Information);
        }

        public static void MessageForInternalRemarksSplitInstruction()
        {
            MessageBox.Show("Enter the internal remarks of the split instruction.", "Split instruction", MessageBoxButton.OK, MessageBoxImage.Information);
        }

        /// <summary>Tells the dashboard a parent instruction changed, in its message line.</summary>
        public static void SnackbarInstitutionDashBoard(Model.Institution.ParentInstructionModel parent, string message, string kind)
        {
            if (parent == null) return;
            LogMessage(kind + " " + parent.ParentInstructionID + " " + message);
            ViewModel.MainWindowVM.TradeTickerTextPrv = kind + " " + parent.ParentInstructionID + " " + message;
        }

        public static void SoundAlert(string alert)
        {
            try { System.Media.SystemSounds.Asterisk.Play(); }
            catch (Exception ex) { ExceptionUtility.LogError(ex); }
        }

        #endregion

        #region Screens

        /// <summary>A string resource of the application (its key when it has none).</summary>
        public static string GetResourceValue(string key)
        {
            return Application.Current?.TryFindResource(key) as string ?? key;
        }

        /// <summary>Opens the scrip information window on the scrip.</summary>
        public static void openInfo(long scripCode)
        {
            View.ScripInfo window = Application.Current.Windows.OfType<View.ScripInfo>().FirstOrDefault() ?? new View.ScripInfo();
            Global.UtilityOrderDetails.GETInstance.GlobalScripSelectedCode = scripCode;
            window.Show();
            window.Activate();
        }

        /// <summary>The auction window's title: the window's name with the auction session.</summary>
        public static string Prepare_Auction_Window_Headers(string windowName)
        {
            return string.IsNullOrEmpty(Global.UtilityAuctionDetails.GetInstance.AuctionNoticeNo) ? windowName : windowName + " - " + Global.UtilityAuctionDetails.GetInstance.AuctionNoticeNo;
        }

        /// <summary>Clears the profile name of the file name dialog before it opens.</summary>
        public static void CleartextFieldOfExchangeApply()
        {
            ViewModel.Profiling.FileNameVM.GetInstance.txtProfileName = string.Empty;
        }

        private static List<string[]> ColumnProfileRows(string screen, bool defaultOnly)
        {
            List<string[]> rows = new List<string[]>();
            DataAccessLayer database = new DataAccessLayer();
            try
            {
                string sql = "SELECT ProfileName, ColumnName, DefaultProfile FROM ColumnProfile WHERE ScreenName = @screen" + (defaultOnly ? " AND DefaultProfile = 1" : string.Empty) + " ORDER BY ColPriority";
                using (Finisar.SQLite.SQLiteDataReader reader = database.ExecuteDataReader((int)ViewModel.Alerts.TransformationMessageType.USER_DB, sql, CommandType.Text, new[] { new Finisar.SQLite.SQLiteParameter("@screen", screen) }))
                    while (reader.Read())
                        rows.Add(new[] { Convert.ToString(reader[0]), Convert.ToString(reader[1]), Convert.ToString(reader[2]) });
            }
            catch (Exception ex)
            {
                ExceptionUtility.LogError(ex);
            }
            finally
            {
                database.CloseConnection((int)ViewModel.Alerts.TransformationMessageType.USER_DB);
            }
            return rows;
        }

        /// <summary>The names of the column profiles saved for the screen.</summary>
        public static object LoadColumnProfileForWindows(string screen)
        {
            return new ObservableCollection<string>(ColumnProfileRows(screen, false).Select(r => r[0]).Distinct());
        }

        /// <summary>True when the screen has a default column profile.</summary>
        public static bool CheckForDefaultProfile(string screen) { return ColumnProfileRows(screen, true).Count > 0; }

        /// <summary>Loads the saved column profiles into the column profiling memory.</summary>
        public static void OpenAndHideColumnProfiling()
        {
            ViewModel.Profiling.ColumnProfilingVM.GetInstance.LoadFileNameForCheckingDuplication();
        }

        /// <summary>The name of a logged gateway message (its number and kind, and whether it was encrypted).</summary>
        public static string EncryptionLog_ActivityName(int number, string type, object encryption)
        {
            return number.ToString(CultureInfo.InvariantCulture) + " " + type + (encryption == null || Convert.ToString(encryption) == "0" ? string.Empty : " E");
        }

        /// <summary>The message category an order entry's checks start from: none yet.</summary>
        public static string GetAppQueueText() { return string.Empty; }

        #endregion

        #region Auction batch

        /// <summary>The orders of an auction batch file: scrip, quantity, rate and client per line.</summary>
        public static IEnumerable<AuctionOrderModel> ReadAuctionFile(string windowName, StreamReader reader)
        {
            string line;
            while ((line = reader.ReadLine()) != null)
            {
                string[] fields = line.Split(new[] { Constants.AssignBatchString, " ", "\t", "," }, StringSplitOptions.RemoveEmptyEntries);
                if (fields.Length < 3) continue;
                AuctionOrderModel order = null;
                AuctionModelCreation(fields[0], GetScripId(ParseLong(fields[0])), Enumerations.Segment.Equity.ToString(), fields[1], fields[2], fields.Length > 3 ? fields[3] : string.Empty, ref order);
                order.CurrentScreenId = windowName;
                yield return order;
            }
        }

        /// <summary>Fills an auction order from the batch fields (quantity and rate as typed).</summary>
        public static void AuctionModelCreation(string scripCode, string scripId, string segment, string quantity, string rate, string clientId, ref AuctionOrderModel order)
        {
            if (order == null) order = new AuctionOrderModel();
            int code = (int)ParseLong(scripCode);
            int precision = GetDecimal(code);
            order.ScripCode_l = code;
            order.ScripId_ca = scripId;
            order.ScripCodeID = scripId;
            order.ScripName = GetScripName(code);
            order.Segment = segment;
            order.OfferQty_l = (int)ParseLong(quantity);
            order.OfferRate_s = rate;
            order.OfferRate_l = (int)ToScaledRate(rate, precision);
            order.ClientId_ca = clientId;
            order.decimalPoint = precision;
            order.Exchange = Enumerations.Exchange.ZALVITRO.ToString();
        }

        #endregion

        #region Positions and time based slicing

        /// <summary>The position's realised profit (on the quantity bought and sold) and unrealised profit (the open quantity at the last traded price).</summary>
        public static void GetNetPositionRealandUnrealPL(NetPosition position)
        {
            if (position == null) return;
            double ltp = GetPrice(position.ScripCode) / Math.Pow(10, GetDecimal(position.ScripCode));
            double matched = Math.Min(position.BuyQty, position.SellQty);
            position.RealPL = (long)(matched * (position.AvgSellRate - position.AvgBuyRate));
            double open = position.BuyQty - position.SellQty;
            position.UnRealPL = open == 0 || ltp == 0 ? 0 : (long)(open * (ltp - (open > 0 ? position.AvgBuyRate : position.AvgSellRate)));
            position.NetPL = position.RealPL + position.UnRealPL;
        }

        /// <summary>Queues the pending time based slices whose time came, in time order.</summary>
        public static void PrepareStartTimeBasedOrderSlicing()
        {
            lock (ViewModel.MainWindowVM.timeBasedSlicingQueueLock)
                foreach (OrderModel slice in ViewModel.MainWindowVM.GetInstance.TimeBasedOrderSlicingDetailMemory.Values
                    .Where(o => o.TimeBasedStatus == Model.Institution.TimeBasedStatus.PS && !o.TimeBasedInstructionDeleted && !ViewModel.MainWindowVM.timeBasedSlicingQueue.Contains(o))
                    .OrderBy(o => o.SliceTimer))
                    ViewModel.MainWindowVM.timeBasedSlicingQueue.Enqueue(slice);
        }

        /// <summary>Each second, sends the queued time based slices whose time came.</summary>
        public static void StartTimeBasedOrderSlicing()
        {
            if (ViewModel.MainWindowVM.timeBasedSliceTimer != null) return;
            ViewModel.MainWindowVM.timeBasedSliceTimer = new System.Timers.Timer(1000) { AutoReset = true };
            ViewModel.MainWindowVM.timeBasedSliceTimer.Elapsed += (sender, e) =>
            {
                List<OrderModel> due = new List<OrderModel>();
                lock (ViewModel.MainWindowVM.timeBasedSlicingQueueLock)
                    while (ViewModel.MainWindowVM.timeBasedSlicingQueue.Count > 0 && ViewModel.MainWindowVM.timeBasedSlicingQueue.Peek().SliceTimer <= DateTime.Now)
                        due.Add(ViewModel.MainWindowVM.timeBasedSlicingQueue.Dequeue());
                foreach (OrderModel slice in due)
                {
                    slice.TimeBasedStatus = Model.Institution.TimeBasedStatus.SS;
                    if (!new Processor.Order.OrderRequestProcessor(new Processor.Order.AddOrder()).ProcessRequest(slice))
                        slice.TimeBasedStatus = Model.Institution.TimeBasedStatus.SF;
                }
            };
            ViewModel.MainWindowVM.timeBasedSliceTimer.Start();
        }

        #endregion
    }

    /// <summary>The description of an enumeration value (its Description attribute, else its name).</summary>
    public static class AttributeExtentions
    {
        public static string GetEnumDescription(this Enum value)
        {
            if (value == null) return string.Empty;
            FieldInfo field = value.GetType().GetField(value.ToString());
            DescriptionAttribute description = field?.GetCustomAttribute<DescriptionAttribute>();
            return description != null ? description.Description : value.ToString();
        }

        public static string GetStringValue(this Enum value) { return GetEnumDescription(value); }
    }
}
