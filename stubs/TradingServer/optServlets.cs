// Stand-in for the trading servers' span margin report of 001_OrderEntry (frmSpanMarginReport). The
// report lists the exchange's span margin files of the month; the stand-in holds none, so it answers
// each report asked for (1 Classic, 2 P1) with the refusal that the window shows.
using Constants;

namespace TradingServer
{
    partial class Server
    {
        partial void AddOptionToolServlets()
        {
            servlets[UserConstants.SERVLET_SPANMARGIN] = r => r.Session == null ? Failed + "|Not logged in"
                : "Text|No span margin file of report " + r.Named("BACKOFFICEID") + " this month";
        }
    }
}
