// The search screens of the main program: the security search lists the securities the server
// knows (the scrips traded on it, with the symbol their orders were sent with) that match what the
// user typed.
using System;
using System.Linq;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        partial void AddSearchServlets()
        {
            servlets[SecurityConstants.SERVLET_NAME_SEARCH_SECURITY] = SearchSecurity;
        }

        // The symbol, series and company name typed (each a beginning, any case; an empty one
        // matches all): each security once, its id the token of its exchange.
        string SearchSecurity(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            Func<string, string, bool> starts = (value, typed) => (value ?? "").StartsWith(typed.Trim(), StringComparison.OrdinalIgnoreCase);
            var found = market.Trades().Where(t => t.Market == General.MKT_EQUITY_VALUE && starts(t.Symbol, r.Named(SearchConstants.PARAMSYMBOL))
                    && starts(t.Symbol, r.Named(SearchConstants.PARAMCOMPANYNAME)) && starts("EQ", r.Named(SearchConstants.PARAMSERIES)))
                .GroupBy(t => t.Exchange + "|" + t.Token).Select(g => g.First()).ToList();
            if (found.Count == 0) return Failed + "|" + SearchConstants.NO_SECURITY_EXISTS;
            return List(new[] { SecurityBean.f_Id, SecurityBean.f_Symbol, SecurityBean.f_CompanyName, SecurityBean.f_Series, NSESecurityBean.f_Id, ZALVITROSecurityBean.f_Id }, "SSSSSS",
                found.Select(t => new[] { t.Token, t.Symbol, t.Symbol, "EQ", t.Exchange == General.EX_NSE_VALUE ? t.Token : "", t.Exchange == General.EX_NSE_VALUE ? "" : t.Token }));
        }
    }
}
