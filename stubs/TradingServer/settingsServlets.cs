// Stand-in for the trading servers' requests of 001_OrderEntry's auction and deposit windows. The
// exchange runs no auction here: the auction list is answered with the refusal for the exchange and
// market asked for, and an offer into an auction (an order that names its auction) with the refusal
// for that auction; both windows show the refusal. The deposits that the administration adds for an
// account are kept in memory and listed by the account, exchange and market asked for; they are
// also the account's bank transactions (payments in), which the payments book lists.
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        readonly List<string[]> deposits = new List<string[]>();

        partial void AddAccountServlets()
        {
            servlets[UserDepositBean.SERVLET_NAME_USERDEPOSIT_ADD] = AddDeposit;
            servlets[UserDepositBean.SERVLET_NAME_LIST_USER_DEPOSIT] = ListDeposits;
            servlets[BankTrans.URL_LIST_BANK_TRANSACTIONS] = ListBankTransactions;
            servlets[OrderConstants.URL_LIST_AUCTION] = r => r.Session == null ? Failed + "|Not logged in"
                : Failed + "|No auction runs on exchange " + r.Named(SearchConstants.PARAMEXCHANGE) + ", market " + r.Named(SearchConstants.PARAMMARKET);
            foreach (var name in new[] { Orders.SERVLET_NAME_ADD_ORDER, OrderConstants.URL_ADD_ORDER })
            {
                var next = servlets[name];
                servlets[name] = r => r.Named(AuctionBean.f_Id).Length == 0 ? next(r)
                    : r.Session == null ? Failed + "|Not logged in" : Failed + "|No auction " + r.Named(AuctionBean.f_Id) + " runs on the exchange";
            }
        }

        // A deposit of an account: the account, its exchange, market and segment (blank for all)
        // and the amount, a number.
        string AddDeposit(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string account = r.Named(UserDepositBean.f_UsBackOfficeId).Trim();
            if (account.Length == 0) return Failed + "|No account given";
            if (!decimal.TryParse(r.Named(UserDepositBean.f_Deposit), NumberStyles.Number, CultureInfo.InvariantCulture, out decimal amount)) return Failed + "|Invalid deposit";
            lock (deposits)
            {
                string id = (deposits.Count + 1).ToString();
                deposits.Add(new[] { id, account.ToUpperInvariant(), r.Named(UserDepositBean.f_Exchange).Trim(), r.Named(UserDepositBean.f_Market).Trim(), r.Named(UserDepositBean.f_Segment).Trim(), Money(amount) });
                return Ok + "|" + id;
            }
        }

        // The deposits of the account asked for, of the exchange and market asked for when one is
        // named (a deposit for all of them, blank, always matches).
        string ListDeposits(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string account = r.Named(UserBean.f_BackOfficeId).Trim().ToUpperInvariant();
            string exchange = r.Named(SearchConstants.PARAMEXCHANGE).Trim(), marketId = r.Named(SearchConstants.PARAMMARKET).Trim();
            lock (deposits)
                return List(new[] { UserDepositBean.f_Id, UserDepositBean.f_UsBackOfficeId, UserDepositBean.f_Exchange, UserDepositBean.f_Market, UserDepositBean.f_Segment, UserDepositBean.f_Deposit }, "NSSSSN",
                    deposits.Where(d => d[1] == account && (exchange.Length == 0 || d[2].Length == 0 || d[2] == exchange) && (marketId.Length == 0 || d[3].Length == 0 || d[3] == marketId)).ToList());
        }

        // The bank transactions of the account asked for, the user's own when none is named: the
        // deposits paid into it. The book cuts its reply at the last field separator, after which
        // the totals would go; a reply without totals ends with the separator.
        string ListBankTransactions(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string account = r.Named(SearchConstants.PARAMACCOUNT).Trim().ToUpperInvariant();
            if (account.Length == 0) account = r.Session.LoginId.ToUpperInvariant();
            lock (deposits)
                return List(new[] { BankTrans.TRANS_ID, UserDepositBean.f_UsBackOfficeId, UserDepositBean.f_Exchange, UserDepositBean.f_Market, UserDepositBean.f_Segment, UserDepositBean.f_Deposit }, "NSSSSN",
                    deposits.Where(d => d[1] == account).ToList()) + "|";
        }
    }
}
