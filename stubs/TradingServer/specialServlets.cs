// The requests of the main program's special order screens, summaries and logs: the bulk upload,
// the order and trade summary and the activity log of the orders and trades the stand-in market
// holds. Kept in memory.
using System;
using System.Collections.Generic;
using System.Linq;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        partial void AddSpecialOrderServlets()
        {
            servlets[OrderConstants.URL_ORDER_TRADE_SUMMARY] = OrderTradeSummary;
            servlets[OrderConstants.URL_UPLOAD_BULK_ORDERS] = UploadBulkOrders;
            servlets[OrderConstants.URL_LIST_ACTIVITYLOG] = ActivityLog;
        }

        // Bulk upload: one order a line, "exchange,market,token,symbol,buy or sell,quantity,price,
        // account"; every line is checked before any order is placed, and the reply names the
        // numbers of the orders placed.
        string UploadBulkOrders(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            if (r.Named(OrderConstants.PARAMBULKORDERMODE) != OrderConstants.PARAMBULKORDERMODEUPLOAD) return Failed + "|Unknown bulk order mode";
            var lines = r.Named(OrderConstants.PARAMBULKORDERFILEDATA).Split('\n').Select(l => l.Trim()).Where(l => l.Length > 0).ToList();
            if (lines.Count == 0) return Failed + "|No orders in the file";
            var orders = new List<Order>();
            for (int i = 0; i < lines.Count; i++)
            {
                var f = lines[i].Split(',').Select(v => v.Trim()).Concat(Enumerable.Repeat("", 8)).ToArray();
                string side = f[4].ToUpperInvariant();
                bool buy = side == General.BUY || side == General.BUY_VALUE || side == "B";
                if (!buy && side != General.SELL && side != General.SELL_VALUE && side != "S") return Failed + "|Line " + (i + 1) + ": buy or sell not given";
                if (!long.TryParse(f[5], out long quantity) || quantity <= 0) return Failed + "|Line " + (i + 1) + ": quantity must be more than zero";
                if (!TryPrice(f[6], out decimal price)) return Failed + "|Line " + (i + 1) + ": invalid price";
                string token = f[2].Length > 0 ? f[2] : f[3];
                if (token.Length == 0) return Failed + "|Line " + (i + 1) + ": no scrip given";
                orders.Add(new Order { UserId = r.Session.UserId, Buy = buy, Quantity = quantity, Price = price, Token = token, Symbol = f[3],
                    Exchange = ExchangeId(f[0]), Market = f[1], Segment = General.SGT_EQUITY_VALUE });
            }
            var numbers = orders.Select(o => market.Add(o).Number).ToList();
            return Ok + "|" + numbers.Count + " orders placed: " + string.Join(", ", numbers);
        }

        // A filter the client sends is applied when it names something the user has (a known
        // exchange id, a side, a token or a symbol of the user's orders); any other value,
        // such as an empty or "all" choice, filters nothing.
        IEnumerable<Order> Filtered(Request r, IEnumerable<Order> orders)
        {
            var list = orders.ToList();
            string exchange = r.Named(SearchConstants.PARAMEXCHANGE).Trim(), side = r.Named(SearchConstants.PARAMBUYSELLINDICATOR).Trim();
            string token = r.Named(SearchConstants.PARAMTOKEN).Trim(), symbol = r.Named(SearchConstants.PARAMSYMBOL).Trim();
            if (Exchanges.Any(e => e[0] == exchange)) list = list.Where(o => o.Exchange == exchange).ToList();
            if (side == General.BUY_VALUE || side == General.SELL_VALUE) list = list.Where(o => o.Buy == (side == General.BUY_VALUE)).ToList();
            if (list.Any(o => o.Token == token)) list = list.Where(o => o.Token == token).ToList();
            if (list.Any(o => string.Equals(o.Symbol, symbol, StringComparison.OrdinalIgnoreCase))) list = list.Where(o => string.Equals(o.Symbol, symbol, StringComparison.OrdinalIgnoreCase)).ToList();
            return list;
        }

        // Order and trade summary: one row per scrip and side with the number of orders, the
        // quantity ordered, traded and pending and the average traded price; the last row holds
        // the totals.
        string OrderTradeSummary(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var orders = Filtered(r, market.Orders(r.Session.UserId)).ToList();
            var trades = market.Trades(r.Session.UserId);
            Func<IEnumerable<Order>, string[]> row = group =>
            {
                var numbers = new HashSet<long>(group.Select(o => o.Number));
                var done = trades.Where(t => numbers.Contains(t.OrderNumber)).ToList();
                long traded = done.Sum(t => t.Quantity), pending = group.Where(o => o.Status != Market.Cancelled).Sum(o => o.Pending);
                decimal average = traded == 0 ? 0 : done.Sum(t => t.Quantity * t.Price) / traded;
                var first = group.First();
                return new[] { ExchangeName(first.Exchange), first.Symbol, first.Token, first.Buy ? General.BUY : General.SELL, group.Count().ToString(),
                    group.Sum(o => o.Quantity).ToString(), traded.ToString(), pending.ToString(), Money(average) };
            };
            var rows = orders.GroupBy(o => o.Exchange + "|" + o.Token + "|" + o.Buy).Select(g => row(g)).ToList();
            if (orders.Count > 0)
            {
                var total = row(orders);
                rows.Add(new[] { "Total", "", "", "", total[4], total[5], total[6], total[7], total[8] });
            }
            return List(new[] { "EXCH", "SYMBOL", "TOKEN", "BUY/SELL", "ORDERS", "ORDER QTY", "TRADED QTY", "PENDING QTY", "AVG PRICE" }, "SSSSNNNNN", rows);
        }

        // Activity log: what happened to each order of the user, oldest first: its entry, each of
        // its trades and its cancellation; only the order asked for when an order number is sent.
        string ActivityLog(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string wanted = r.Named("OrderNo").Trim();
            var orders = market.Orders(r.Session.UserId).Where(o => wanted.Length == 0 || o.Number.ToString() == wanted).ToList();
            var trades = market.Trades(r.Session.UserId);
            var rows = new List<Tuple<DateTime, string[]>>();
            foreach (var o in orders)
            {
                Func<DateTime, string, long, decimal, Tuple<DateTime, string[]>> row = (time, activity, quantity, price) => Tuple.Create(time, new[] {
                    o.Number.ToString(), time.ToString("HH:mm:ss"), activity, ExchangeName(o.Exchange), o.Symbol, o.Token, o.Buy ? General.BUY : General.SELL, quantity.ToString(), Money(price) });
                rows.Add(row(o.Time, "ENTRY", o.Quantity, o.Price));
                rows.AddRange(trades.Where(t => t.OrderNumber == o.Number).Select(t => row(t.Time, "TRADE", t.Quantity, t.Price)));
                if (o.Status == Market.Cancelled) rows.Add(row(rows.Max(x => x.Item1), "CANCELLED", o.Pending, o.Price));
            }
            return List(new[] { "ORDER NO", "TIME", "ACTIVITY", "EXCH", "SYMBOL", "TOKEN", "BUY/SELL", "QTY", "PRICE" }, "NSSSSSSNN",
                rows.OrderBy(x => x.Item1).Select(x => x.Item2));
        }
    }
}
