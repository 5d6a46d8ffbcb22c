using CommonFrontEnd.Model.Order;
using CommonFrontEnd.Model.Trade;
using CommonFrontEnd.SharedMemories;
using System;
using System.Collections.Concurrent;
using System.Globalization;
using System.Linq;
using System.Windows;

namespace CommonFrontEnd.Common
{
    /// <summary>
    /// Order building and checking: the order model from the screens' fields, rates stepped by the
    /// tick, the disclosed quantity, the client and participant code checks, and the trader's
    /// value limits per segment (Limit.g_Limit), used by orders and given back by returns, kills
    /// and trades.
    /// </summary>
    public static partial class CommonFunctions
    {
        public const int INSTRUMENTTYPE_SINGLE = 0;
        public const int FARLEG = 1;
        public const int NEARLEG = 2;
        public const string Dealer = Constants.Dealer;

        private static long ParseLong(string text)
        {
            double value;
            return double.TryParse(text, NumberStyles.Any, CultureInfo.InvariantCulture, out value) ? (long)Math.Round(value) : 0;
        }

        /// <summary>A rate typed in rupees as the scaled whole number orders carry (rate * 10^precision).</summary>
        private static long ToScaledRate(string rate, int precision)
        {
            double value;
            return double.TryParse(rate, NumberStyles.Any, CultureInfo.InvariantCulture, out value) ? (long)Math.Round(value * Math.Pow(10, precision)) : 0;
        }

        /// <summary>Fills the order model from the order entry fields (quantities and rates as typed).</summary>
        public static void ModelCreation(string scripCode, string scripId, string segment, string buySell, string quantity, string revealQuantity, string price, string triggerPrice,
            string clientType, string clientId, string orderType, string retention, string participantCode, bool immediateOrCancel, bool allOrNone, string marketProtection, string orderAction, ref OrderModel model)
        {
            if (model == null) model = new OrderModel();
            long code = ParseLong(scripCode);
            int precision = GetDecimal(code);
            model.ScripCode = code;
            model.ScripCodeID = scripId;
            model.Symbol = scripId;
            model.ScripName = GetScripName(code);
            model.Segment = segment;
            model.BuySellIndicator = buySell;
            model.OriginalQty = (int)ParseLong(quantity);
            model.PendingQuantity = model.OriginalQty;
            model.RevealQty = (int)ParseLong(revealQuantity);
            model.Price = ToScaledRate(price, precision);
            model.TriggerPrice = ToScaledRate(triggerPrice, precision);
            model.decimalPoint = precision;
            model.MarketLot = (int)ParseLong(GetMarketLot(code));
            model.ClientType = clientType;
            model.ClientId = clientId;
            model.OrderType = orderType;
            model.OrderRetentionStatus = retention;
            model.ParticipantCode = participantCode;
            model.ImmediateOrCancel = immediateOrCancel;
            model.ProtectionPercentage = marketProtection;
            model.OrderAction = orderAction;
            model.Exchange = Enumerations.Exchange.ZALVITRO.ToString();
        }

        /// <summary>The rate text one tick higher (up) or lower, with the scrip's decimals.</summary>
        public static string RateKeyFunction(string rate, long scripCode, string direction)
        {
            int precision = GetDecimal(scripCode);
            long tick = (long)Math.Max(GetTickSize(scripCode), 1);
            long scaled = ToScaledRate(rate, precision);
            scaled = IsUp(direction) ? scaled + tick : Math.Max(scaled - tick, 0);
            return (scaled / Math.Pow(10, precision)).ToString("F" + precision, CultureInfo.InvariantCulture);
        }

        public static string AuctionRateKeyFunction(string rate, long scripCode, string direction) { return RateKeyFunction(rate, scripCode, direction); }

        private static bool IsUp(string direction)
        {
            string text = (direction ?? string.Empty).ToLowerInvariant();
            return direction == b.wn.쌆쌕() || text.Contains("up") || text.Contains("incr");
        }

        /// <summary>A returned stop-loss order's rate as text, with the scrip's decimals.</summary>
        public static string ChangeLimitRate(double rate, string screen, int scripCode)
        {
            return rate == 0 ? string.Empty : DisplayInDecimalFormat(rate, GetDecimal(scripCode));
        }

        /// <summary>
        /// The disclosed quantity: the percentage (10 when not given) of the quantity, rounded up
        /// to the market lot and never above the quantity.
        /// </summary>
        public static long CalculateRevQty(long marketLot, long quantity, long disclosedPercentage = 10)
        {
            if (marketLot <= 0) marketLot = 1;
            long reveal = (long)Math.Ceiling(quantity * disclosedPercentage / 100.0 / marketLot) * marketLot;
            return Math.Min(reveal, quantity);
        }

        /// <summary>The largest multiple of the market lot not above the quantity (0 below one lot).</summary>
        public static long closestMktLotQty(long quantity, long marketLot)
        {
            return marketLot <= 0 ? quantity : quantity / marketLot * marketLot;
        }

        /// <summary>The complete client id of a short client id from the client master (empty when unknown).</summary>
        public static string SetCompleteClientID(string clientId)
        {
            if (string.IsNullOrEmpty(clientId) || MasterSharedMemory.objClientMasterDict == null) return string.Empty;
            MasterSharedMemory.ClientMaster client = MasterSharedMemory.objClientMasterDict.Values.FirstOrDefault(c => c.ShortClientId == clientId || c.CompleteClientId == clientId);
            return client == null ? string.Empty : client.CompleteClientId;
        }

        /// <summary>True when the client is in the client master; message gets its name, or why not.</summary>
        public static bool ValidateClientInList(string clientId, ref string message)
        {
            MasterSharedMemory.ClientMaster client = MasterSharedMemory.objClientMasterDict?.Values.FirstOrDefault(c => c.ShortClientId == clientId || c.CompleteClientId == clientId);
            if (client == null)
            {
                message = string.Format("Client {0} is not in the client master.", clientId);
                return false;
            }
            message = (client.FirstName + " " + client.LastName).Trim();
            return true;
        }

        /// <summary>
        /// An institution (INST) client needs a participant code of the segment's CP code master,
        /// and another client type none; false (with a message) otherwise.
        /// </summary>
        public static bool CPcodecheck(string clientType, string participantCode, string segment, string clientId)
        {
            bool isInstitution = clientType == Enumerations.Order.ClientTypes.INST.ToString();
            string error = null;
            if (isInstitution && string.IsNullOrWhiteSpace(participantCode)) error = "Enter the participant (CP) code of the institutional client.";
            else if (!isInstitution && !string.IsNullOrWhiteSpace(participantCode)) error = "A participant (CP) code is only for institutional clients.";
            else if (isInstitution && !CPCodeExists(participantCode, segment)) error = "The participant (CP) code " + participantCode + " is not in the CP code master.";
            if (error == null) return true;
            MessageBox.Show(error, clientId, MessageBoxButton.OK, MessageBoxImage.Warning);
            return false;
        }

        private static bool CPCodeExists(string participantCode, string segment)
        {
            switch (GetSegment(segment))
            {
                case 2: return MasterSharedMemory.objCPCodeDerivativeDict == null || MasterSharedMemory.objCPCodeDerivativeDict.ContainsKey(participantCode);
                case 3: return MasterSharedMemory.objCPCodeCurrencyDict == null || MasterSharedMemory.objCPCodeCurrencyDict.ContainsKey(participantCode);
                case 4: return MasterSharedMemory.objCPCodeCommodityDict == null || MasterSharedMemory.objCPCodeCommodityDict.ContainsKey(participantCode);
                default: return MasterSharedMemory.objCPCodeEquityDict == null || MasterSharedMemory.objCPCodeEquityDict.ContainsKey(participantCode);
            }
        }

        /// <summary>
        /// The filter (category) and reason text of an exchange reply or return code: the code with
        /// the exchange's own text when it sent one.
        /// </summary>
        public static void GetReasonCodeForReturnedOrders(int messageType, int reasonCode, out string filterType, out string reason, string exchangeText = null)
        {
            filterType = messageType.ToString(CultureInfo.InvariantCulture);
            reason = string.IsNullOrWhiteSpace(exchangeText) ? reasonCode.ToString(CultureInfo.InvariantCulture) : reasonCode.ToString(CultureInfo.InvariantCulture) + " " + exchangeText.Trim();
        }

        #region Spreads and market prices

        public static int GetComplexInstrumentType(long scripCode, int segment)
        {
            DerivativeMaster spread;
            if (MasterSharedMemory.objMasterDerivativeSpreadDictBaseZALVITRO != null && MasterSharedMemory.objMasterDerivativeSpreadDictBaseZALVITRO.TryGetValue(scripCode, out spread)) return Math.Max(spread.ComplexInstrumentType, 1);
            CurrencyMaster currencySpread;
            if (MasterSharedMemory.objMasterCurrencySpreadDictBaseZALVITRO != null && MasterSharedMemory.objMasterCurrencySpreadDictBaseZALVITRO.TryGetValue(scripCode, out currencySpread)) return 1;
            return INSTRUMENTTYPE_SINGLE;
        }

        /// <summary>
        /// The price a market order would get now: the best offer for a buy, the best bid for a
        /// sell, else the last traded price; NOVALUE_INT when there is none.
        /// </summary>
        public static long GetPriceToSubmitMarket(long scripCode, string buySell, bool useLastTradedPrice)
        {
            BroadcastReceiver.ScripDetails details;
            if (!BroadcastMaster.BroadcastMasterMemory.objScripDetailsConDict.TryGetValue((int)scripCode, out details)) return NOVALUE_INT;
            bool buy = BuySellFullName(buySell) == "Buy";
            BroadcastReceiver.BestFive best = details.Det == null ? null : details.Det[0];
            long price = useLastTradedPrice || best == null ? 0 : (long)(buy ? best.SellRate_l : best.BuyRate_l);
            if (price == 0) price = details.LastTradeRate_l;
            return price == 0 ? NOVALUE_INT : price;
        }

        /// <summary>The far and near legs of a spread, with each leg's current market price.</summary>
        public static void GetSpreadLegDetails(long scripCode, int segment, string buySell, string orderAction, ref SpreadLegInfo[] legs)
        {
            DerivativeMaster spread;
            if (legs == null || MasterSharedMemory.objMasterDerivativeSpreadDictBaseZALVITRO == null || !MasterSharedMemory.objMasterDerivativeSpreadDictBaseZALVITRO.TryGetValue(scripCode, out spread)) return;
            bool buy = BuySellFullName(buySell) == "Buy";
            FillLeg(legs[NEARLEG], spread.ContractTokenNum_Leg1, buy ? "B" : "S");
            FillLeg(legs[FARLEG], spread.ContractTokenNum_Leg2, buy ? "S" : "B");
        }

        private static void FillLeg(SpreadLegInfo leg, long scripCode, string buySell)
        {
            if (leg == null) return;
            leg.ScripCodeLeg = scripCode;
            leg.ScripIdLeg = GetScripId(scripCode);
            leg.BuySellIndicator = buySell;
            leg.PrevPricePaisa = leg.CurrPricePaisa;
            long price = GetPriceToSubmitMarket(scripCode, buySell, false);
            leg.CurrPricePaisa = price == NOVALUE_INT ? 0 : price;
        }

        /// <summary>The legs of a spread scrip as a message line (empty for a single scrip).</summary>
        public static string DisplaySpreadLeg(long scripCode) { return DisplaySpreadLeg(GetSegmentName(GetSegmentFromScripCode(scripCode) - 1), scripCode, "B"); }

        public static string DisplaySpreadLeg(string segment, long scripCode, string buySell)
        {
            SpreadLegInfo[] legs = Enumerable.Range(0, Limit.SpreadLegList.Length).Select(i => new SpreadLegInfo()).ToArray();
            GetSpreadLegDetails(scripCode, GetSegment(segment), buySell, null, ref legs);
            if (legs[NEARLEG].ScripCodeLeg == 0) return string.Empty;
            return string.Format("{0} {1} / {2} {3}", legs[NEARLEG].BuySellIndicator, legs[NEARLEG].ScripIdLeg, legs[FARLEG].BuySellIndicator, legs[FARLEG].ScripIdLeg);
        }

        #endregion

        #region Trader limits

        public static void InitializeLimitMemory()
        {
            Limit.g_Limit = Enumerable.Range(0, Enum.GetValues(typeof(Limit.ExchangeNum)).Length).Select(i => new Limits
            {
                g_GroupLimit = new ConcurrentDictionary<string, GroupLimit>(),
                g_NetQtyLimit = new ConcurrentDictionary<long, NetQtyLimit>()
            }).ToArray();
        }

        private static Limits LimitsOf(string segment)
        {
            int index = GetSegment(segment) - 1;
            return Limit.g_Limit == null || index < 0 || index >= Limit.g_Limit.Length ? null : Limit.g_Limit[index];
        }

        private static double OrderValue(OrderModel order, int quantity)
        {
            return order.Price / Math.Pow(10, order.decimalPoint > 0 ? order.decimalPoint : GetDecimal(order.ScripCode)) * quantity;
        }

        private static OrderModel OrderOf(object ums)
        {
            if (ums == null || MemoryManager.OrderDictionary == null) return null;
            object scripCode = ums.GetType().GetProperty("ScripCode")?.GetValue(ums), orderId = ums.GetType().GetProperty("OrderId")?.GetValue(ums);
            OrderModel order;
            return scripCode != null && orderId != null && MemoryManager.OrderDictionary.TryGetValue(string.Format(Constants.ORDER_KEY, scripCode, orderId), out order) ? order : null;
        }

        /// <summary>
        /// Applies an order event to the trader's value limit of the segment. A new or modified order
        /// (ORDAUD) must fit the available gross limit of its side and then uses it; returns,
        /// kills, rejections and trades give the pending value back (a trade moves it to the net
        /// value). False, with the order's reply text, when a new order would pass the limit. With
        /// no limit set (0) nothing is checked.
        /// </summary>
        public static bool ValidateLimit(object source, int mode, int action, string segment, object data)
        {
            Limits limits = LimitsOf(segment);
            if (limits == null) return true;
            TradeUMS trade = data as TradeUMS;
            OrderModel order = data as OrderModel ?? (trade == null ? OrderOf(data) : null);
            lock (limits)
            {
                if (trade != null)
                {
                    double traded = trade.LastPx / Math.Pow(10, GetDecimal(trade.ScripCode)) * trade.LastQty;
                    if (trade.Side == 1) { limits.BuyValue += traded; limits.AvailGrossBuyLimit += traded; }
                    else { limits.SellValue += traded; limits.AvailGrossSellLimit += traded; }
                    limits.CurrNetValue = limits.BuyValue - limits.SellValue;
                    return true;
                }
                if (order == null) return true;
                bool buy = BuySellFullName(order.BuySellIndicator) == "Buy";
                long grossLimit = buy ? limits.GrossBuyLimit : limits.GrossSellLimit;
                if (action == Limit.ORDAUD || action == Limit.ORDDNLD)
                {
                    double value = OrderValue(order, order.PendingQuantity > 0 ? order.PendingQuantity : order.OriginalQty);
                    double available = grossLimit - (buy ? limits.AvailGrossBuyLimit : limits.AvailGrossSellLimit);
                    if (action == Limit.ORDAUD && grossLimit > 0 && value > available)
                    {
                        order.ReplyText = string.Format(CultureInfo.InvariantCulture, "Order value {0:F2} exceeds the available {1} limit {2:F2}.", value, buy ? "buy" : "sell", available);
                        return false;
                    }
                    if (buy) limits.AvailGrossBuyLimit += value; else limits.AvailGrossSellLimit += value;
                }
                else if (action != Limit.CNVTLIMIT)
                {
                    double value = OrderValue(order, order.PendingQuantity);
                    if (buy) limits.AvailGrossBuyLimit = Math.Max(limits.AvailGrossBuyLimit - value, 0);
                    else limits.AvailGrossSellLimit = Math.Max(limits.AvailGrossSellLimit - value, 0);
                }
                return true;
            }
        }

        /// <summary>Gives back the value of an order the exchange refused for its limit.</summary>
        public static void CalculateGrossValue(int segment, int action, OrderModel order)
        {
            ValidateLimit(null, 0, action, GetSegmentName(segment - 1), order);
        }

        private static string LimitText(Limits limits)
        {
            if (limits == null) return string.Empty;
            return string.Format(CultureInfo.InvariantCulture, "Buy {0:F2}/{1} Sell {2:F2}/{3} Net {4:F2}", limits.AvailGrossBuyLimit, limits.GrossBuyLimit, limits.AvailGrossSellLimit, limits.GrossSellLimit, limits.CurrNetValue);
        }

        /// <summary>The order window's title with the trader's limit of the segment used and set.</summary>
        public static string GetTraderLimit(int segment, Limits limits, string title, string header, bool showLimit)
        {
            return showLimit && limits != null ? title + " " + LimitText(limits) : title;
        }

        public static string FOE_GetTraderLimit(Limits limits, string header, bool showLimit)
        {
            return showLimit && limits != null ? LimitText(limits) : header;
        }

        #endregion
    }
}
