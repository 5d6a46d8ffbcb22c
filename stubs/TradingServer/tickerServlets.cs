// Stand-in trading server, the trade ticker's part: each trade the market makes goes on the feed of
// every session of the user who traded, as the trade message that the main window's trade ticker
// reads (001's TradeInfoRetriever).
using System;
using System.Collections.Generic;
using System.Linq;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        /// <summary>The trades already put on the feed.</summary>
        readonly HashSet<long> tickedTrades = new HashSet<long>();

        partial void AddTickerNewsServlets()
        {
            market.Changed += (exchange, token) => TickTrades();
        }

        void TickTrades()
        {
            var trades = market.Trades();
            lock (sessions)
                foreach (var t in trades)
                {
                    lock (tickedTrades) if (!tickedTrades.Add(t.Number)) continue;
                    foreach (var s in sessions.Where(x => x.UserId == t.UserId))
                        lock (s) s.Feed.Enqueue(TradeMessage(t, s.LoginId));
                }
        }

        // The trade stream's message: code | the client's order acknowledgement field id (its
        // constant stands for its own name) | user | exchange | market | token, then at 9 the
        // quantity, 10 the price in paise, 11 the order number, 19 the client, 24 the order's own
        // number, 36 the symbol, 41 the side.
        static string TradeMessage(Trade t, string client)
        {
            var f = new string[42];
            f[0] = MessageIdentifiers.MESSAGE_TRADE_STREAM;
            f[1] = StockConstants.TRADE_CONFIRMATION.ToString();
            f[2] = t.UserId.ToString();
            f[3] = t.Exchange;
            f[4] = long.TryParse(t.Market, out long m) ? m.ToString() : (Array.IndexOf(Markets, t.Market) + 1 > 0 ? Array.IndexOf(Markets, t.Market) + 1 : 1).ToString();
            f[5] = long.TryParse(t.Token, out long token) ? token.ToString() : "0";
            f[9] = t.Quantity.ToString();
            f[10] = ((long)Math.Round(t.Price * 100)).ToString();
            f[11] = f[24] = t.OrderNumber.ToString();
            f[19] = client;
            f[36] = t.Symbol ?? "";
            f[41] = t.Buy ? General.BUY_VALUE : General.SELL_VALUE;
            return string.Join("|", f.Select(x => x ?? ""));
        }
    }
}
