// Stand-in for the trading servers' requests of 001_OrderEntry's auction windows. The exchange runs
// no auction here: the auction list is answered with the refusal for the exchange and market asked
// for, and an offer into an auction (an order that names its auction) with the refusal for that
// auction; both windows show the refusal.
using Constants;

namespace TradingServer
{
    partial class Server
    {
        partial void AddAccountServlets()
        {
            servlets[OrderConstants.URL_LIST_AUCTION] = r => r.Session == null ? Failed + "|Not logged in"
                : Failed + "|No auction runs on exchange " + r.Named(SearchConstants.PARAMEXCHANGE) + ", market " + r.Named(SearchConstants.PARAMMARKET);
            foreach (var name in new[] { Orders.SERVLET_NAME_ADD_ORDER, OrderConstants.URL_ADD_ORDER })
            {
                var next = servlets[name];
                servlets[name] = r => r.Named(AuctionBean.f_Id).Length == 0 ? next(r)
                    : r.Session == null ? Failed + "|Not logged in" : Failed + "|No auction " + r.Named(AuctionBean.f_Id) + " runs on the exchange";
            }
        }
    }
}
