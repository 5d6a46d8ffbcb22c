// Stand-in for the trading servers' exchange status that the status window of 001_OrderEntry lists
// and edits: one status per exchange and market, open at the start, changed to the status value
// that the window sends. Kept in memory.
using System.Collections.Generic;
using System.Linq;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        readonly Dictionary<string, string> statuses = new Dictionary<string, string>();

        partial void AddSessionServlets()
        {
            foreach (var e in Exchanges)
                foreach (var market in e.Skip(2))
                    statuses[e[0] + "|" + market.Split('^')[0]] = General.STATUS_OPEN;
            servlets[StatusBean.SERVLET_LIST_STATUS] = ListStatus;
            servlets[StatusBean.SERVLET_EDIT_STATUS] = EditStatus;
        }

        // The status names by the value the window sends for each; the first name of a value stands for it.
        static readonly string[][] MarketStatusNames =
        {
            new[] { General.STATUS_PREOPEN_VALUE, General.STATUS_PREOPEN }, new[] { General.STATUS_OPEN_VALUE, General.STATUS_OPEN },
            new[] { General.STATUS_OPENING_VALUE, General.STATUS_OPENING }, new[] { General.STATUS_POSTCLOSE_VALUE, General.STATUS_POSTCLOSE },
            new[] { General.STATUS_DAYEND_VALUE, General.STATUS_DAYEND }, new[] { General.STATUS_CLOSE_VALUE, General.STATUS_CLOSE },
        };

        // Rows: a check column, exchange name, market name and status, one per exchange and market.
        string ListStatus(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            lock (statuses)
                return List(new[] { "", "EXCHANGE", "MARKET", "STATUS" }, "SSSS",
                    statuses.Select(s => s.Key.Split('|')).Select(k => new[] { "", ExchangeName(k[0]), Name(Markets, k[1]), statuses[k[0] + "|" + k[1]] }).ToList());
        }

        // The window sends the exchange id, the market id and the status value of the checked row.
        string EditStatus(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string key = ExchangeId(r.Named(StatusBean.f_ExId).Trim()) + "|" + r.Named(StatusBean.f_ExSegmentId).Trim();
            string name = MarketStatusNames.Where(s => s[0] == r.Named(StatusBean.f_Status).Trim()).Select(s => s[1]).FirstOrDefault();
            if (name == null) return Failed + "|Unknown status " + r.Named(StatusBean.f_Status);
            lock (statuses)
            {
                if (!statuses.ContainsKey(key)) return Failed + "|No market " + key;
                statuses[key] = name;
            }
            return Ok + "|Status changed";
        }
    }
}
