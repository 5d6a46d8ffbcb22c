// Stand-in for the trading servers' margins of a user, which 001_OrderEntry's margin window
// (frmUserMarginDetail, F10) asks for: the margin the user's open orders and trades take, worked
// out from the orders and trades that the stand-in's market holds.
using System;
using System.Collections.Generic;
using System.Linq;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        partial void AddMarginServlets()
        {
            // The servlet that the window names through its RequestFunction.GDlist_onlinemardetFunc.
            servlets["GDlist_onlinemardetFunc"] = Margins;
        }

        // Two lists in one reply, as the window splits it: the summary (a row per exchange; the
        // status record's row count tells where it ends), then the details (a row per scrip). A
        // summary row carries the flags of the key fields to match and the key ("account^exchange");
        // a detail row starts with its key, ended by "^". Margin: an open order takes its pending
        // quantity at its price, a trade position its net quantity at the scrip's last price.
        string Margins(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string account = new[] { r.Named(UserBean.f_LoginId), r.Named(UserBean.f_BackOfficeId), r.Session.LoginId }.First(s => s.Trim().Length > 0).Trim().ToUpperInvariant();
            int index = passwords.Keys.ToList().IndexOf(account);
            if (index < 0) return Failed + "|No account " + account;
            long userId = 1001 + index;
            var open = market.Orders(userId).Where(o => o.Pending > 0 && (o.Status == Market.Open || o.Status == Market.PartlyTraded));
            var scrips = open.Select(o => new { o.Exchange, o.Token, o.Symbol, Pending = o.Pending, Value = o.Pending * o.Price, Net = 0L })
                .Concat(market.Trades(userId).Select(t => new { t.Exchange, t.Token, t.Symbol, Pending = 0L, Value = 0m, Net = t.Buy ? t.Quantity : -t.Quantity }))
                .GroupBy(s => s.Exchange + "|" + s.Token).Select(g =>
                {
                    var s = g.First();
                    long net = g.Sum(x => x.Net);
                    decimal orders = g.Sum(x => x.Value), trades = Math.Abs(net) * market.Quote(s.Exchange, s.Token).Last;
                    return new { s.Exchange, Key = account + "^" + ExchangeName(s.Exchange), Row = new[] { ExchangeName(s.Exchange), s.Symbol, s.Token, g.Sum(x => x.Pending).ToString(), Money(orders), net.ToString(), Money(trades), Money(orders + trades) }, Orders = orders, Trades = trades };
                }).OrderBy(s => s.Key).ThenBy(s => s.Row[1]).ToList();
            var summary = scrips.GroupBy(s => s.Key).Select(g => new[] { g.First().Row[0], "YY", g.Key, Money(g.Sum(s => s.Orders)), Money(g.Sum(s => s.Trades)), Money(g.Sum(s => s.Orders + s.Trades)) });
            return Layout(new[] { "EXCH", "MATCH", "ACCOUNT", "ORDER MARGIN", "TRADE MARGIN", "USED MARGIN" }, new[] { "SL", "SLN", "SLN", "NR", "NR", "NR" }, summary) + "~"
                + Layout(new[] { "KEY", "EXCH", "SYMBOL", "TOKEN", "PENDING QTY", "ORDER MARGIN", "NET QTY", "TRADE MARGIN", "USED MARGIN" }, new[] { "SLN", "SL", "SL", "SL", "NR", "NR", "NR", "NR", "NR" },
                    scrips.Select(s => new[] { s.Key + "^" }.Concat(s.Row).ToArray()));
        }

        // A list whose columns' types carry type, alignment and visibility (N: hidden), one letter each.
        static string Layout(string[] columns, string[] types, IEnumerable<string[]> rows)
        {
            var records = List(columns, new string('S', columns.Length), rows).Split('~');
            records[2] = string.Join("|", types);
            return string.Join("~", records);
        }
    }
}
