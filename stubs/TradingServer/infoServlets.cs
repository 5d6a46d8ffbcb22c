// The market information the main program's information screens ask for (scanners, statistics,
// searches, option tools, charts, alerts), worked out from the stand-in's own orders and trades,
// and the market picture (message 60) of the scrips a client follows for its depth and alerts.
using System;
using System.Collections.Generic;
using System.Linq;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        partial void AddMarketInfoServlets()
        {
            servlets[TopGainerBean.SERVLET_NAME_LIST_TOP_GAINERS] = r => Scanner(r, TopGainerBean.f_Market, q => q.Change > 0, q => -q.Change);
            servlets[TopLoserBean.SERVLET_NAME_LIST_TOP_LOSERS] = r => Scanner(r, TopLoserBean.f_Market, q => q.Change < 0, q => q.Change);
            servlets[MarketConstants.URL_LIST_MOST_ACTIVE_BY_VOLUME] = r => Scanner(r, TopGainerBean.f_Market, q => q.Quote.Volume > 0, q => -q.Quote.Volume);
            servlets[MarketConstants.URL_LIST_MOST_ACTIVE_BY_VALUE] = r => Scanner(r, TopGainerBean.f_Market, q => q.Value > 0, q => -q.Value);
            // The watch list's predefined lists: its most active lists have their own servlets.
            servlets[MostActiveByVolumeBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VOLUME] = r => Scanner(r, MostActiveByVolumeBean.f_Market, q => q.Quote.Volume > 0, q => -q.Quote.Volume);
            servlets[MostActiveByValueBean.SERVLET_NAME_LIST_MOSTACTIVE_BY_VALUE] = r => Scanner(r, MostActiveByValueBean.f_Market, q => q.Value > 0, q => -q.Value);
            servlets[UserConstants.URL_LIST_USER_STOCKS] = UserStocks;
        }

        class Mover
        {
            public Quote Quote;
            public string Symbol;
            public decimal Change => Quote.Open == 0 ? 0 : Math.Round((Quote.Last - Quote.Open) * 100 / Quote.Open, 2);
            public decimal Value => Quote.Volume * Quote.Average;
        }

        // The scanners (top gainers and losers, most active by volume and value) send, in order:
        // exchange id, segment, market (under the name given), group, how many (top), and the
        // highest and lowest last price wanted; the watch list's predefined lists send the exchange
        // id and the market only. The traded scrips of the exchange and market that pass the
        // scanner's test are listed in its order, with their market (second, where the watch list
        // reads it) and their change from the day's first trade.
        string Scanner(Request r, string marketField, Func<Mover, bool> test, Func<Mover, decimal> order)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string exchange = r.At(0), marketId = r.Named(marketField);
            decimal high, low;
            bool hasHigh = decimal.TryParse(r.At(5), System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, out high) && high > 0;
            bool hasLow = decimal.TryParse(r.At(6), System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, out low) && low > 0;
            int top = int.TryParse(r.At(4), out int n) && n > 0 ? n : int.MaxValue;
            var movers = market.Trades().Where(t => (exchange.Length == 0 || t.Exchange == exchange) && (marketId.Length == 0 || t.Market == marketId))
                .GroupBy(t => t.Exchange + "|" + t.Token).Select(g => new Mover { Quote = market.Quote(g.First().Exchange, g.First().Token), Symbol = g.First().Symbol ?? "" })
                .Where(m => (!hasHigh || m.Quote.Last <= high) && (!hasLow || m.Quote.Last >= low)).Where(test).OrderBy(order).Take(top);
            return List(new[] { "SYMBOL", "MARKET", "EXCH", "TOKEN", "LTP", "OPEN", "HIGH", "LOW", "CHANGE", "% CHANGE", "VOLUME", "VALUE" }, "SSSSNNNNNNNN",
                movers.Select(m => new[] { m.Symbol, Name(Markets, m.Quote.Market), ExchangeName(m.Quote.Exchange), m.Quote.Token, Money(m.Quote.Last), Money(m.Quote.Open), Money(m.Quote.High), Money(m.Quote.Low),
                    Money(m.Quote.Last - m.Quote.Open), Money(m.Change), m.Quote.Volume.ToString(), Money(m.Value) }));
        }

        // The stocks of an account (the watch list's My Stocks, the home page's holdings): the
        // scrips that the user whose login id is sent (else the session's) has traded, in the
        // scanners' first columns, with the net quantity.
        string UserStocks(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            long user = UserOf(new[] { r.Named(UserBean.f_LoginId), r.Session.LoginId }.First(s => s.Trim().Length > 0));
            return List(new[] { "SYMBOL", "MARKET", "EXCH", "TOKEN", "QTY" }, "SSSSN", market.Trades(user).GroupBy(t => t.Exchange + "|" + t.Token)
                .Select(g => new[] { g.First().Symbol ?? "", Name(Markets, g.First().Market), ExchangeName(g.First().Exchange), g.First().Token, g.Sum(t => t.Buy ? t.Quantity : -t.Quantity).ToString() }));
        }

        // A market picture subscription names its scrip "token^exchange^market" (the client's
        // token-exchange-market key); it is kept as "MBP|exchange|token|market".
        static string PictureScrip(string key)
        {
            var parts = key.Trim().Split('^');
            return "MBP|" + ExchangeId(parts.Length > 1 ? parts[1] : "") + "|" + parts[0] + "|" + (parts.Length > 2 ? parts[2] : "");
        }

        // Message 60: code | time | exchange | market | token | nse token | token | volume | last |
        // trend | change | change % | last qty | last time | average | five buy levels (qty | price |
        // orders) | five sell levels | total buy qty | total sell qty | close | open | high | low;
        // prices in rupees. Only the best level of each side is known here.
        string MarketPicture(string subscription)
        {
            var key = subscription.Split('|');
            string exchange = key[1], token = key[2];
            var q = market.Quote(exchange, token);
            var fields = new List<string> { "60", DateTime.Now.ToString("HH:mm:ss"), exchange, q.Market ?? key[3], token, token, token, q.Volume.ToString(), Money(q.Last),
                "+", Money(0), "0", q.LastQuantity.ToString(), q.Volume > 0 ? q.LastTime.ToString("HH:mm:ss") : "", Money(q.Average) };
            foreach (var side in new[] { new { Qty = q.BidQuantity, Price = q.Bid }, new { Qty = q.AskQuantity, Price = q.Ask } })
                for (int level = 0; level < 5; level++)
                    fields.AddRange(level == 0 && side.Qty > 0 ? new[] { side.Qty.ToString(), Money(side.Price), "1" } : new[] { "0", Money(0), "0" });
            fields.AddRange(new[] { q.TotalBid.ToString(), q.TotalAsk.ToString(), Money(0), Money(q.Open), Money(q.High), Money(q.Low) });
            return string.Join("|", fields);
        }
    }
}
