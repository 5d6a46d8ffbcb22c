// Stand-in for the trading servers' multi-leg (contract) order, which 001_OrderEntry's multi-leg
// order window sends as one request: the first leg under the order fields' names, each further leg
// under the same names followed by its leg number. Each leg is placed as an order of its own (on
// the first leg's exchange), and the reply carries the legs' order numbers; a leg refused refuses
// the order, and the legs placed before it are cancelled.
using System.Collections.Generic;
using System.Linq;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        partial void AddMultiLegServlets()
        {
            servlets[General.REQ_CONTRACT_ORDER] = MultiLegOrder;
        }

        static readonly string[] LegFields = { OrderBean.f_Market, OrderBean.f_Token, OrderBean.f_NseToken, OrderBean.f_Symbol, OrderBean.f_InstrumentType, OrderBean.f_Volume, OrderBean.f_Price, OrderBean.f_BuySellIndicator };

        string MultiLegOrder(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var numbers = new List<long>();
            foreach (string leg in new[] { "", "2", "3", "4" }.Where(l => r.Named(OrderBean.f_Volume + l).Length > 0))
            {
                var fields = LegFields.Select(f => new KeyValuePair<string, string>(f, r.Named(f + leg))).ToList();
                fields.Add(new KeyValuePair<string, string>(OrderBean.f_Exchange, r.Named(OrderBean.f_Destination)));
                string reply = servlets[OrderConstants.URL_ADD_ORDER](new Request { Host = r.Host, Port = r.Port, Client = r.Client, Session = r.Session, Fields = fields });
                if (!reply.StartsWith(Ok + "|"))
                {
                    foreach (long number in numbers) market.Cancel(r.Session.UserId, number);
                    return reply;
                }
                numbers.Add(long.Parse(reply.Substring(Ok.Length + 1)));
            }
            return numbers.Count == 0 ? Failed + "|No leg given" : Ok + "|" + string.Join(",", numbers);
        }
    }
}
