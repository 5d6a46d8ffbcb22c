// Stand-in for the trading servers' order matching: keeps orders, trades and positions in memory
// and trades an order when its price meets a resting order of the other side.
using System;
using System.Collections.Generic;
using System.Linq;

namespace TradingServer
{
    class Order
    {
        public long Number, UserId, Quantity, Pending;
        public string Exchange, Market, Segment, Instrument, Token, Symbol, Status;
        public bool Buy;
        public decimal Price;
        public DateTime Time;
    }

    class Trade
    {
        public long Number, OrderNumber, UserId, Quantity;
        public string Exchange, Market, Segment, Instrument, Token, Symbol;
        public bool Buy;
        public decimal Price;
        public DateTime Time;
    }

    /// <summary>What the book and the trades of one scrip show at this moment.</summary>
    class Quote
    {
        public string Exchange, Market, Token;
        public long Volume, LastQuantity, BidQuantity, AskQuantity, TotalBid, TotalAsk;
        public decimal Last, Average, Bid, Ask, Open, High, Low;
        public DateTime LastTime;
    }

    class Market
    {
        public const string Open = "OPEN", Traded = "TRADED", PartlyTraded = "PART TRADED", Cancelled = "CANCELLED";
        readonly List<Order> orders = new List<Order>();
        readonly List<Trade> trades = new List<Trade>();
        long lastOrder = 1000, lastTrade = 5000;
        public readonly object Gate = new object();

        /// <summary>Called with exchange and token after a scrip traded or its book changed.</summary>
        public event Action<string, string> Changed;

        public Order Add(Order order)
        {
            lock (Gate)
            {
                order.Number = ++lastOrder;
                order.Pending = order.Quantity;
                order.Status = Open;
                order.Time = DateTime.Now;
                orders.Add(order);
                Match(order);
            }
            Changed?.Invoke(order.Exchange, order.Token);
            return order;
        }

        /// <summary>Changes quantity and price of an open order of the user; null when there is none.</summary>
        public Order Modify(long userId, long number, long quantity, decimal price)
        {
            Order order;
            lock (Gate)
            {
                order = Find(userId, number);
                if (order == null) return null;
                long traded = order.Quantity - order.Pending;
                if (quantity > 0) { order.Quantity = Math.Max(quantity, traded); order.Pending = order.Quantity - traded; }
                if (price >= 0) order.Price = price;
                Match(order);
            }
            Changed?.Invoke(order.Exchange, order.Token);
            return order;
        }

        public Order Cancel(long userId, long number)
        {
            Order order;
            lock (Gate)
            {
                order = Find(userId, number);
                if (order == null) return null;
                order.Status = Cancelled;
            }
            Changed?.Invoke(order.Exchange, order.Token);
            return order;
        }

        Order Find(long userId, long number) =>
            orders.FirstOrDefault(o => o.UserId == userId && o.Number == number && (o.Status == Open || o.Status == PartlyTraded));

        static bool Live(Order o) => o.Pending > 0 && (o.Status == Open || o.Status == PartlyTraded);

        /// <summary>Trades the order against the best resting orders of the other side, at their price.</summary>
        void Match(Order order)
        {
            while (Live(order))
            {
                var other = orders.Where(o => o != order && o.Buy != order.Buy && Live(o) && o.Exchange == order.Exchange && o.Token == order.Token)
                    .Where(o => o.Price > 0 || order.Price > 0)
                    .Where(o => o.Price == 0 || order.Price == 0 || (order.Buy ? o.Price <= order.Price : o.Price >= order.Price))
                    .OrderBy(o => o.Price == 0 ? 0 : 1).ThenBy(o => order.Buy ? o.Price : -o.Price).ThenBy(o => o.Number)
                    .FirstOrDefault();
                if (other == null) return;
                long quantity = Math.Min(order.Pending, other.Pending);
                decimal price = other.Price > 0 ? other.Price : order.Price;
                foreach (var side in new[] { order, other })
                {
                    side.Pending -= quantity;
                    side.Status = side.Pending == 0 ? Traded : PartlyTraded;
                    trades.Add(new Trade
                    {
                        Number = ++lastTrade, OrderNumber = side.Number, UserId = side.UserId, Quantity = quantity, Price = price,
                        Exchange = side.Exchange, Market = side.Market, Segment = side.Segment, Instrument = side.Instrument, Token = side.Token,
                        Symbol = side.Symbol, Buy = side.Buy, Time = DateTime.Now
                    });
                }
            }
        }

        public List<Order> Orders(long userId) { lock (Gate) return orders.Where(o => o.UserId == userId).ToList(); }

        public List<Trade> Trades(long userId) { lock (Gate) return trades.Where(t => t.UserId == userId).ToList(); }

        /// <summary>Every user's trades (each match is a buy and a sell).</summary>
        public List<Trade> Trades() { lock (Gate) return trades.ToList(); }

        /// <summary>The mean last price of the exchange's traded scrips, 0 before its first trade.</summary>
        public decimal MeanLast(string exchange)
        {
            lock (Gate)
            {
                var lasts = trades.Where(t => t.Exchange == exchange).GroupBy(t => t.Token).Select(g => g.Last().Price).ToList();
                return lasts.Count == 0 ? 0 : lasts.Average();
            }
        }

        public Quote Quote(string exchange, string token)
        {
            lock (Gate)
            {
                var done = trades.Where(t => t.Exchange == exchange && t.Token == token && t.Buy).ToList();
                var book = orders.Where(o => Live(o) && o.Exchange == exchange && o.Token == token && o.Price > 0).ToList();
                var bids = book.Where(o => o.Buy).OrderByDescending(o => o.Price).ToList();
                var asks = book.Where(o => !o.Buy).OrderBy(o => o.Price).ToList();
                var q = new Quote { Exchange = exchange, Token = token, Market = book.Concat(orders).Where(o => o.Exchange == exchange && o.Token == token).Select(o => o.Market).FirstOrDefault() };
                if (done.Count > 0)
                {
                    var last = done[done.Count - 1];
                    q.Volume = done.Sum(t => t.Quantity);
                    q.Last = last.Price; q.LastQuantity = last.Quantity; q.LastTime = last.Time;
                    q.Average = done.Sum(t => t.Price * t.Quantity) / q.Volume;
                    q.Open = done[0].Price; q.High = done.Max(t => t.Price); q.Low = done.Min(t => t.Price);
                }
                if (bids.Count > 0) { q.Bid = bids[0].Price; q.BidQuantity = bids.Where(o => o.Price == q.Bid).Sum(o => o.Pending); q.TotalBid = bids.Sum(o => o.Pending); }
                if (asks.Count > 0) { q.Ask = asks[0].Price; q.AskQuantity = asks.Where(o => o.Price == q.Ask).Sum(o => o.Pending); q.TotalAsk = asks.Sum(o => o.Pending); }
                return q;
            }
        }
    }
}
