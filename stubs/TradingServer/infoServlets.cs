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
