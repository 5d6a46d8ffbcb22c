// Stand-in for the trading servers' downloads of 001_OrderEntry's ribbon: the touchlines of a
// market watch's scrips, an account's orders as order files, the bank transactions and payment
// release files of accounts (the deposits kept for them), a user's DMAT account numbers (kept in
// memory), and the SLB market's open interest and position file (from the trades of market 6).
// The servlet names and reply markers that the client's texts do not hold are the placeholders
// that the client sends and parses.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Text;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        /// <summary>Files served as they are (the SLB position archive), by the end of their path.</summary>
        readonly Dictionary<string, Func<Request, byte[]>> files = new Dictionary<string, Func<Request, byte[]>>();
        /// <summary>Each account's DMAT account numbers, the main one first.</summary>
        readonly Dictionary<string, List<string>> dmats = new Dictionary<string, List<string>>();

        partial void AddDownloadServlets()
        {
            servlets["URLTOUCHLINE"] = TouchlineFile;
            servlets["String_4"] = OrderFiles;
            servlets[SearchConstants.BANK_TRANSACTION] = BankTransactionFile;
            servlets["URLpdt"] = PaymentReleaseFiles;
            servlets["REQUESTNAME"] = DmatAccounts;
            servlets["PORTFOLIO_ANALYSIS_SLBOI"] = r => r.Session == null ? Failed + "|Not logged in"
                : List(new[] { "EXCH", "SYMBOL", "TOKEN", "OPEN INTEREST" }, "SSSN",
                    SlbTrades().Where(t => t.Buy).GroupBy(t => t.Exchange + "|" + t.Token)
                        .Select(g => new[] { ExchangeName(g.First().Exchange), g.First().Symbol, g.First().Token, g.Sum(t => t.Quantity).ToString() }));
            files["SLBPOS.zip"] = SlbPositionArchive;
        }

        /// <summary>The user id of an account (a login id the server knows), or 0.</summary>
        long UserOf(string account)
        {
            int at = passwords.Keys.ToList().IndexOf(account.Trim().ToUpperInvariant());
            return at < 0 ? 0 : 1001 + at;
        }

        List<Trade> SlbTrades() => market.Trades().Where(t => t.Market == General.MKT_SLB_VALUE).ToList();

        // The touchline of each scrip of the watch sent (its first leg), one line each after the
        // marker that the client writes the file from.
        string TouchlineFile(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var watch = FindWatch(r.Session, r.Named(MarketwatchConstants.PARAMMARKETWATCHID));
            if (watch == null) return Failed + "|No market watch " + r.Named(MarketwatchConstants.PARAMMARKETWATCHID);
            lock (watch)
                return Ok + "|" + watch.Rows.Count + "~EOF" + string.Concat(watch.Rows.Select(row => "\r\n" + Touchline(row[1], row[3], row[2])));
        }

        // The orders of the account (sent first) on the exchange and market sent next: after the
        // reply's marker, a file a record, its name (the order number) before the file marker and
        // the order's fields after it.
        string OrderFiles(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            long user = UserOf(r.At(0));
            if (user == 0) return Failed + "|No account " + r.At(0);
            var orders = market.Orders(user).Where(o => o.Exchange == r.At(1) && o.Market == r.At(2));
            return Ok + "|String_8~" + string.Join("~", orders.Select(o => o.Number + ".txt" + "String_12" + string.Join(",", o.Number, ExchangeName(o.Exchange), o.Symbol, o.Token,
                o.Buy ? General.BUY : General.SELL, o.Quantity, o.Pending, Money(o.Price), o.Status)));
        }

        // The bank transactions of the account sent (all for ALL): the deposits paid into it, a
        // record each after the status record.
        string BankTransactionFile(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string account = r.Named(SearchConstants.PARAMTRADEUSERID).Trim().ToUpperInvariant();
            lock (deposits)
            {
                var rows = deposits.Where(d => account == SearchConstants.QUERY_STRING_ALL || d[1] == account).ToList();
                return string.Join("~", new[] { Ok + "|" + rows.Count }.Concat(rows.Select(d => string.Join("|", d))));
            }
        }

        // The payments that the bank sent released on the date sent: a file for each account paid
        // (its name, then its deposits as lines of comma-separated fields).
        string PaymentReleaseFiles(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string bank = r.Named("BankId").Trim();
            if (!Depositories.Any(d => d[0] == bank)) return Failed + "|Unknown bank " + bank;
            string day = r.Named(UserDPBean.DOWNLOAD_DATE).Trim();
            if (day.Length == 0) day = DateTime.Today.ToString("yyyyMMdd", CultureInfo.InvariantCulture);
            lock (deposits)
            {
                var paid = deposits.GroupBy(d => d[1]).ToList();
                return string.Join("~", new[] { Ok + "|" + paid.Count }.Concat(paid.Select(g => "PAY_" + bank + "_" + day + "_" + g.Key + ".csv|"
                    + string.Join("\r\n", g.Select(d => string.Join(",", d[0], d[2], d[3], d[4], d[5]))))));
            }
        }

        // A user's DMAT accounts. The values come in the slots of the list's columns: the account,
        // the operation (1 list, 2 add, 3 change the number in slot 3 to the one in slot 2, 4 delete
        // the numbers in slot 4, joined by the client's record separator) and its fields.
        string DmatAccounts(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string account = r.At(0).Trim().ToUpperInvariant();
            long user = UserOf(account);
            if (user == 0) return Failed + "|No account " + r.At(0);
            lock (dmats)
            {
                if (!dmats.TryGetValue(account, out var numbers)) dmats[account] = numbers = new List<string>();
                string number = r.At(2).Trim();
                switch (r.At(1))
                {
                    case "1":
                        return List(new[] { "DMAT ACCOUNT", "MAIN", "ACCOUNT ID", "ACCOUNT NO", "STATUS" }, "SSNSS",
                            numbers.Select((n, i) => new[] { n, i == 0 ? General.FLAG_Y : "N", user.ToString(), account, "ACTIVE" }));
                    case "2":
                    case "3":
                        if (number.Length == 0) return Failed + "|No DMAT account number given";
                        if (numbers.Contains(number)) return Failed + "|DMAT account " + number + " exists";
                        int at = r.At(1) == "2" ? -1 : numbers.IndexOf(r.At(3).Trim());
                        if (r.At(1) == "3" && at < 0) return Failed + "|No DMAT account " + r.At(3);
                        if (at < 0) numbers.Add(number); else numbers[at] = number;
                        return Ok + "|DMAT account " + number + " saved";
                    case "4":
                        var gone = r.At(4).Split(new[] { "RECORD_SEPARATOR" }, StringSplitOptions.RemoveEmptyEntries);
                        return numbers.RemoveAll(gone.Contains) > 0 ? Ok + "|Deleted" : Failed + "|No such DMAT account";
                }
                return Failed + "|Unknown operation " + r.At(1);
            }
        }

        // The SLB market's positions, a line per user and scrip (borrowed: bought, lent: sold), as
        // SLBPOS.csv in a zip archive.
        byte[] SlbPositionArchive(Request r)
        {
            var lines = new List<string> { "USER,EXCH,SYMBOL,TOKEN,BORROWED,LENT,NET" };
            lines.AddRange(SlbTrades().GroupBy(t => t.UserId + "|" + t.Exchange + "|" + t.Token).Select(g =>
            {
                long bought = g.Where(t => t.Buy).Sum(t => t.Quantity), sold = g.Where(t => !t.Buy).Sum(t => t.Quantity);
                var t0 = g.First();
                return string.Join(",", passwords.Keys.ElementAt((int)(t0.UserId - 1001)), ExchangeName(t0.Exchange), t0.Symbol, t0.Token, bought, sold, bought - sold);
            }));
            using (var stream = new MemoryStream())
            {
                using (var zip = new ZipArchive(stream, ZipArchiveMode.Create))
                using (var writer = new StreamWriter(zip.CreateEntry("SLBPOS.csv").Open(), Encoding.ASCII))
                    writer.Write(string.Join("\r\n", lines));
                return stream.ToArray();
            }
        }
    }
}
