// Stand-in for the trading servers of 001_OrderEntry (the application server's HTTP servlets of
// version check, login, orders, order book, trade book, net position and the broadcast feed over
// HTTP). Listens on 127.0.0.1 at the port given on its command line and answers the form-encoded
// POSTs of the client in the formats that the client parses: records split by "~", fields by "|".
//   TradingServer.exe <port> <loginId>:<password> [<loginId>:<password> ...]
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using Constants;

namespace TradingServer
{
    class Session
    {
        public string LoginId, Key;
        public long UserId;
        public readonly HashSet<string> Scrips = new HashSet<string>();
        public readonly Queue<string> Feed = new Queue<string>();
    }

    class Request
    {
        public string Host, Client;
        public int Port;
        public List<KeyValuePair<string, string>> Fields;
        public Session Session;

        /// <summary>The value sent at this position, whatever its name.</summary>
        public string At(int index) => index < Fields.Count ? Fields[index].Value ?? "" : "";

        /// <summary>The value sent under this name (the client's own name for it), or "".</summary>
        public string Named(string name) => Fields.Where(f => f.Key == name).Select(f => f.Value).FirstOrDefault() ?? "";
    }

    partial class Server
    {
        /// <summary>
        /// The version check and the login compare the status field with the client's
        /// StringTable.ZeroValue. That table's texts are hidden and its members return their own
        /// names, so these two replies carry that placeholder as their success status.
        /// </summary>
        const string LoginOk = "ZeroValue";
        /// <summary>The login's message field when there is no message: the client's StringTable.EmptyText, likewise its placeholder.</summary>
        const string NoMessage = "EmptyText";
        const string Ok = General.SUCCESS_FLAG, Failed = "1";
        /// <summary>The login id of the server's administrator, who manages the users (when given on the command line).</summary>
        const string Admin = "ADMIN";

        /// <summary>Exchange id, name and its markets with their segments ("market^segment^segment").</summary>
        static readonly string[][] Exchanges =
        {
            new[] { General.EX_ZALVITRO_VALUE, General.EX_ZALVITRO, "1^1", "2^2^3", "4^2^3", General.MKT_DEBT_VALUE + "^1" },
            new[] { General.EX_NSE_VALUE, General.EX_NSE, "1^1", "2^2^3", "4^2^3" },
            new[] { General.EX_NCDEX_VALUE, General.EX_NCDEX, "3^2^3" },
            new[] { General.EX_NMCE_VALUE, General.EX_NMCE, "3^2^3" },
            new[] { General.EX_MCX_VALUE, General.EX_MCX, "3^2^3" },
            new[] { General.EX_DGCX_VALUE, General.EX_DGCX, "3^2^3" },
        };
        // Markets by id (1 to 8): ZALVITRO's debt market is the eighth.
        static readonly string[] Markets = { General.MKT_EQUITY, General.MKT_DERIVATIVE, General.MKT_COMMODITIES, General.MKT_CURRENCY, General.MKT_EGR, General.MKT_SLB, General.MKT_OFS, General.MKT_DEBT };
        static readonly string[] Segments = { General.SGT_EQUITY, General.SGT_FUTURES, General.SGT_OPTIONS };

        readonly Dictionary<string, string> passwords;
        readonly Dictionary<string, string> transactionPasswords = new Dictionary<string, string>();
        readonly List<string> notes = new List<string>();
        readonly List<Session> sessions = new List<Session>();
        readonly Market market = new Market();
        readonly Dictionary<string, Func<Request, string>> servlets = new Dictionary<string, Func<Request, string>>();
        HttpListener listener;

        public Server(Dictionary<string, string> passwords)
        {
            this.passwords = passwords;
            // The client names its servlets through its string tables: 001's StringTable for the
            // version check and login, 008's constants for the rest.
            servlets["UrlVersionCheck"] = Version;
            servlets["UrlLogin"] = Login;
            foreach (var name in new[] { Orders.SERVLET_NAME_ADD_ORDER, OrderConstants.URL_ADD_ORDER }) servlets[name] = AddOrder;
            foreach (var name in new[] { Orders.SERVLET_NAME_EDIT_ORDER, OrderConstants.URL_EDIT_ORDER }) servlets[name] = ModifyOrder;
            foreach (var name in new[] { Orders.SERVLET_NAME_DELETE_ORDER, OrderConstants.URL_DELETE_ORDER }) servlets[name] = CancelOrder;
            servlets[OrderConstants.URL_LIST_ORDER] = OrderBook;
            servlets[OrderConstants.URL_LIST_TRADE] = TradeBook;
            servlets[OrderConstants.URL_LIST_ORDER_CURRENT_POSITION] = NetPosition;
            servlets[BroadcastMessageBean.URL_BROADCAST_SERVLET] = Broadcast;
            servlets[ChangePassword.SERVLET_NAME_PASSWORD] = r => ChangeOf(passwords, r);
            servlets[ChangePassword.SERVLET_NAME_TRANS_PASSWORD] = r => ChangeOf(transactionPasswords, r);
            servlets["FeedBack"] = servlets["ClientWebService"] = Note;
            AddAdminServlets();
            AddMultiLegServlets();
            AddOrderEditServlets();
            // The servlets of the main program's other screens, one group a file.
            AddMarketWatchServlets();
            AddOrderEntryServlets();
            AddBookServlets();
            AddSessionServlets();
            AddMarketInfoServlets();
            AddReportAndAdminServlets();
            AddSpecialOrderServlets();
            AddOptionToolServlets();
            AddSearchServlets();
            AddTickerNewsServlets();
            AddMarginServlets();
            AddAccountServlets();
            AddBasketServlets();
            AddBasketFormServlets();
            AddExerciseServlets();
            AddDownloadServlets();
            AddUserAdminServlets();
            AddUpdateServlets();
            market.Changed += Publish;
        }

        partial void AddMultiLegServlets();
        partial void AddOrderEditServlets();
        partial void AddMarketWatchServlets();
        partial void AddOrderEntryServlets();
        partial void AddBookServlets();
        partial void AddSessionServlets();
        partial void AddMarketInfoServlets();
        partial void AddReportAndAdminServlets();
        partial void AddSpecialOrderServlets();
        partial void AddOptionToolServlets();
        partial void AddSearchServlets();
        partial void AddTickerNewsServlets();
        partial void AddMarginServlets();
        partial void AddAccountServlets();
        partial void AddBasketServlets();
        partial void AddBasketFormServlets();
        partial void AddExerciseServlets();
        partial void AddDownloadServlets();
        partial void AddUserAdminServlets();
        partial void AddUpdateServlets();

        public void Start(int port)
        {
            listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            new Thread(() =>
            {
                while (listener.IsListening)
                {
                    HttpListenerContext context;
                    try { context = listener.GetContext(); } catch (HttpListenerException) { return; } catch (ObjectDisposedException) { return; }
                    ThreadPool.QueueUserWorkItem(_ => Answer(context));
                }
            }) { IsBackground = true }.Start();
        }

        public void Stop() => listener.Close();

        void Answer(HttpListenerContext context)
        {
            string reply;
            byte[] file = null;
            try
            {
                var request = Read(context.Request);
                string path = Uri.UnescapeDataString(context.Request.Url.AbsolutePath);
                var servlet = servlets.Keys.Where(k => k.Length > 0 && path.EndsWith(k, StringComparison.Ordinal)).OrderByDescending(k => k.Length).FirstOrDefault();
                var served = files.Keys.FirstOrDefault(k => path.EndsWith(k, StringComparison.Ordinal));
                if (served != null) file = files[served](request);
                reply = servlet == null ? Failed + "|Unknown request " + path : servlets[servlet](request);
            }
            catch (Exception ex)
            {
                reply = Failed + "|" + ex.Message;
            }
            byte[] bytes = file ?? Encoding.UTF8.GetBytes(reply);
            context.Response.ContentType = "text/plain; charset=utf-8";
            context.Response.ContentLength64 = bytes.Length;
            context.Response.OutputStream.Write(bytes, 0, bytes.Length);
            context.Response.Close();
        }

        Request Read(HttpListenerRequest http)
        {
            Stream body = http.InputStream;
            string encoding = http.Headers["Content-Encoding"] ?? "";
            if (encoding.Contains("gzip")) body = new GZipStream(body, CompressionMode.Decompress);
            else if (encoding.Contains("deflate")) body = new DeflateStream(body, CompressionMode.Decompress);
            string text;
            using (var reader = new StreamReader(body, Encoding.UTF8)) text = reader.ReadToEnd();
            var request = new Request { Host = http.Url.Host, Port = http.Url.Port, Client = http.RemoteEndPoint?.Address.ToString() ?? "", Fields = Decode(http.Url.Query.TrimStart('?')).Concat(Decode(text)).ToList() };
            lock (sessions) request.Session = sessions.FirstOrDefault(s => request.Fields.Any(f => f.Value == s.Key));
            return request;
        }

        static IEnumerable<KeyValuePair<string, string>> Decode(string form) =>
            form.Split('&').Where(p => p.Length > 0).Select(p => p.Split(new[] { '=' }, 2))
                .Select(p => new KeyValuePair<string, string>(WebUtility.UrlDecode(p[0]), p.Length > 1 ? WebUtility.UrlDecode(p[1]) : ""));

        static string Money(decimal value) => value.ToString("0.00", CultureInfo.InvariantCulture);

        static string ExchangeId(string exchange) =>
            Exchanges.Where(e => e[1].Equals(exchange, StringComparison.OrdinalIgnoreCase)).Select(e => e[0]).FirstOrDefault() ?? exchange;

        static string ExchangeName(string exchange) => Exchanges.Where(e => e[0] == exchange).Select(e => e[1]).FirstOrDefault() ?? exchange;

        static string Name(string[] names, string id) => int.TryParse(id, out int i) && i >= 1 && i <= names.Length ? names[i - 1] : id;

        // Version check: record 1 is server date | start date | end date | latest version | mandatory
        // flag. No newer version is offered.
        string Version(Request r) => LoginOk + "~" + DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "||||";

        // Login: slots 1-3 carry login id, password and transaction password, encrypted one by one
        // when slot 16 is "1".
        string Login(Request r)
        {
            bool encrypted = r.At(16) == "1";
            Func<string, string> plain = s => encrypted && s.Length > 0 ? EncryptDecrypt.InternalDecrypt(s) : s;
            string loginId = plain(r.At(1)).Trim().ToUpperInvariant();
            if (!passwords.TryGetValue(loginId, out string password) || password != plain(r.At(2)).Trim())
                return Failed + "|Invalid login id or password";

            lock (transactionPasswords) if (!transactionPasswords.ContainsKey(loginId)) transactionPasswords[loginId] = plain(r.At(3)).Trim();
            var session = new Session { LoginId = loginId, Key = Guid.NewGuid().ToString("N"), UserId = 1001 + passwords.Keys.ToList().IndexOf(loginId) };
            lock (sessions) sessions.Add(session);

            var records = new List<string>();
            // Record 0: status, message, then the servers (3 own server, 4/5 feed, 6/7 orders) and,
            // at 16, 23 and 24, alerts, order limit / market watches and trade limit.
            var status = new string[25];
            status[0] = LoginOk;
            status[1] = NoMessage;
            status[3] = r.Host + ":" + r.Port + "/";   // the application server the client goes on with: this one
            status[4] = status[6] = r.Host;
            status[5] = status[7] = r.Port.ToString();
            status[16] = "N";
            status[23] = status[24] = "100";
            records.Add(string.Join("|", status.Select(s => s ?? "")));
            // Record 1: user id | login key | first name | last name | back-office id | user type |
            // - | local-db flags | speculative | pro client | client code | institutional | rights |
            // - | MTM admin | exchange^category^market | dealer certificates.
            records.Add(string.Join("|", session.UserId, session.Key, loginId, "", loginId, loginId == Admin ? UserBean.USER_TYPE_ADMINISTRATOR : UserBean.USER_TYPE_NORMAL, "0",
                "False", "False", "False", "False", loginId, "False", "0", "0", "N", "1^1^1", ""));
            records.Add(SavedWatchesRecord(session));   // market watches saved for the user
            records.Add(DefaultWatchRecord(session));   // default market watch
            records.Add("N");   // no sub-users
            // Exchange, market and segment block: count | max exchange | max market | max segment,
            // one record per exchange, then the names by id.
            records.Add(string.Join("|", Exchanges.Length, Exchanges.Length, Markets.Length, Segments.Length));
            records.AddRange(Exchanges.Select(e => e[0] + "|" + string.Join("|", e.Skip(2))));
            records.Add(string.Join("|", Exchanges.Select(e => e[1])));
            records.Add(string.Join("|", Markets));
            records.Add(string.Join("|", Segments));
            // Indices, one per exchange, valued at the mean last price of its traded scrips: ids,
            // sources, segments, labels, names, positions, values, changes.
            var values = Exchanges.Select(e => market.MeanLast(e[0])).ToList();
            records.Add(string.Join("|", Exchanges.Select(e => e[0])));
            records.Add(string.Join("|", Exchanges.Select(e => e[0])));
            records.Add(string.Join("|", Exchanges.Select(e => General.SGT_EQUITY_VALUE)));
            records.Add(string.Join("|", Exchanges.Select(e => e[1])));
            records.Add(string.Join("|", Exchanges.Select(e => e[1])));
            records.Add(string.Join("|", Exchanges.Select(e => "")));
            records.Add(string.Join("|", values.Select(Money)));
            records.Add(string.Join("|", values.Select(v => Money(0))));
            records.Add("0");                         // not read
            records.Add("1");                         // server build
            records.Add("0");                         // not read
            records.Add("|" + Admin + "||N");         // admin prefix | code | type | exchange-rights flag
            records.Add("Stand-in trading server");   // company name
            records.Add("N");                         // not DMA
            records.Add("N|N");                       // option chain | after-market orders
            records.Add("N");                         // KRA status
            return string.Join("~", records);
        }

        // Change of the caller's login or transaction password: the old one must match, the new one
        // twice; sent encrypted one by one when the security flag is "1".
        string ChangeOf(Dictionary<string, string> store, Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            Func<string, string> plain = name => r.Named(ChangePassword.securityFlag) == "1" && r.Named(name).Length > 0 ? EncryptDecrypt.InternalDecrypt(r.Named(name)) : r.Named(name);
            string old = plain(ChangePassword.OLD_PASSWORD).Trim(), change = plain(ChangePassword.NEW_PASSWORD).Trim();
            lock (store)
            {
                if (!store.TryGetValue(r.Session.LoginId, out string current) || current != old) return Failed + "|Old password is wrong";
                if (change.Length == 0 || change != plain(ChangePassword.CONFIRM_PASSWORD).Trim()) return Failed + "|New password not confirmed";
                store[r.Session.LoginId] = change;
            }
            return Ok + "|Password changed";
        }

        // Feedback and recommendations: the text the user sent, kept with who sent it.
        string Note(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            lock (notes) notes.Add(r.Session.LoginId + ": " + r.At(0));
            return Ok + "|Received";
        }

        // Orders carry the fields of 008's OrderBean under the client's names for them.
        string AddOrder(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string side = r.Named(OrderBean.f_BuySellIndicator).Trim().ToUpperInvariant();
            bool buy = side == General.BUY_VALUE || side == General.BUY || side == "B";
            if (!buy && side != General.SELL_VALUE && side != General.SELL && side != "S") return Failed + "|Buy or sell not given";
            if (!long.TryParse(r.Named(OrderBean.f_Volume), out long quantity) || quantity <= 0) return Failed + "|Quantity must be more than zero";
            if (!TryPrice(r.Named(OrderBean.f_Price), out decimal price)) return Failed + "|Invalid price";
            string token = new[] { r.Named(OrderBean.f_Token), r.Named(OrderBean.f_ZalvitroToken), r.Named(OrderBean.f_NseToken), r.Named(OrderBean.f_Symbol) }.FirstOrDefault(s => s.Length > 0 && s != "0");
            if (token == null) return Failed + "|No scrip given";
            var order = market.Add(new Order
            {
                UserId = r.Session.UserId, Buy = buy, Quantity = quantity, Price = price, Token = token,
                Exchange = ExchangeId(r.Named(OrderBean.f_Exchange).Length > 0 ? r.Named(OrderBean.f_Exchange) : r.Named(OrderBean.f_Source)),
                Market = r.Named(OrderBean.f_Market), Segment = r.Named(OrderBean.f_Segment),
                Instrument = r.Named(OrderBean.f_InstrumentType), Symbol = r.Named(OrderBean.f_Symbol)
            });
            return Ok + "|" + order.Number;
        }

        static bool TryPrice(string text, out decimal price) =>
            decimal.TryParse(text.Length == 0 ? "0" : text, NumberStyles.Number, CultureInfo.InvariantCulture, out price) && price >= 0;

        long OrderNumber(Request r) => long.TryParse(r.Named(OrderBean.f_Id), out long n) ? n : long.TryParse(r.Named(OrderBean.f_OrderNumber), out n) ? n : 0;

        string ModifyOrder(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string volume = r.Named(OrderBean.f_Volume);
            long quantity = 0;
            if (volume.Length > 0 && (!long.TryParse(volume, out quantity) || quantity <= 0)) return Failed + "|Quantity must be more than zero";
            decimal price = -1;
            if (r.Named(OrderBean.f_Price).Length > 0 && !TryPrice(r.Named(OrderBean.f_Price), out price)) return Failed + "|Invalid price";
            var order = market.Modify(r.Session.UserId, OrderNumber(r), quantity, price);
            return order == null ? Failed + "|No open order " + OrderNumber(r) : Ok + "|" + order.Number;
        }

        string CancelOrder(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var order = market.Cancel(r.Session.UserId, OrderNumber(r));
            return order == null ? Failed + "|No open order " + OrderNumber(r) : Ok + "|" + order.Number;
        }

        // Lists: status | message | rows | columns, then the column names, types, widths and
        // positions in records 1 to 4, and the rows from record 5.
        static string List(string[] columns, string types, IEnumerable<string[]> rows)
        {
            var data = rows.ToList();
            var records = new List<string>
            {
                string.Join("|", Ok, "", data.Count, columns.Length),
                string.Join("|", columns),
                string.Join("|", types.Select(c => c.ToString())),
                string.Join("|", columns.Select(c => "80")),
                string.Join("|", columns.Select((c, i) => i.ToString()))
            };
            records.AddRange(data.Select(d => string.Join("|", d)));
            return string.Join("~", records);
        }

        string OrderBook(Request r) => r.Session == null ? Failed + "|Not logged in" : Book(
            new[] { "OEID", "EX. ORDER NO", "EXCH", "SEGMENT", "INST TYPE", "SYMBOL", "TOKEN", "BUY/SELL", "VOLUME", "PENDING QTY", "TRADED QTY", "PRICE", "STATUS", "TIME" },
            "NSSSSSSSNNNNSS",
            market.Orders(r.Session.UserId).Select(o => new[] { o.Number.ToString(), o.Number.ToString(), ExchangeName(o.Exchange), Name(Segments, o.Segment), o.Instrument, o.Symbol, o.Token,
                o.Buy ? General.BUY : General.SELL, o.Quantity.ToString(), (o.Status == Market.Cancelled ? 0 : o.Pending).ToString(), (o.Quantity - o.Pending).ToString(), Money(o.Price), o.Status, o.Time.ToString("HH:mm:ss") }));

        string TradeBook(Request r) => r.Session == null ? Failed + "|Not logged in" : Book(
            new[] { "TRID", "ORD. NO", "EXCH", "SEGMENT", "INST TYPE", "SYMBOL", "TOKEN", "BUY/SELL", "QTY", "PRICE", "TIME" },
            "NNSSSSSSNNS",
            market.Trades(r.Session.UserId).Select(t => new[] { t.Number.ToString(), t.OrderNumber.ToString(), ExchangeName(t.Exchange), Name(Segments, t.Segment), t.Instrument, t.Symbol, t.Token,
                t.Buy ? General.BUY : General.SELL, t.Quantity.ToString(), Money(t.Price), t.Time.ToString("HH:mm:ss") }));

        // Net position per scrip: bought and sold quantity and value, net quantity and the
        // mark-to-market at the scrip's last price.
        string NetPosition(Request r) => r.Session == null ? Failed + "|Not logged in" : Book(
            new[] { "EXCH", "SEGMENT", "SYMBOL", "TOKEN", "BUY QTY", "B. Val", "SELL QTY", "S. Val", "NET QTY", "LTP", "MTM" },
            "SSSSNNNNNNN",
            market.Trades(r.Session.UserId).GroupBy(t => t.Exchange + "|" + t.Token).Select(g =>
            {
                var t = g.First();
                long bought = g.Where(x => x.Buy).Sum(x => x.Quantity), sold = g.Where(x => !x.Buy).Sum(x => x.Quantity);
                decimal boughtValue = g.Where(x => x.Buy).Sum(x => x.Quantity * x.Price), soldValue = g.Where(x => !x.Buy).Sum(x => x.Quantity * x.Price);
                decimal last = market.Quote(t.Exchange, t.Token).Last;
                return new[] { ExchangeName(t.Exchange), Name(Segments, t.Segment), t.Symbol, t.Token, bought.ToString(), Money(boughtValue), sold.ToString(), Money(soldValue),
                    (bought - sold).ToString(), Money(last), Money(soldValue - boughtValue + (bought - sold) * last) };
            }));

        // Broadcast over HTTP: every value that is a feed message (OPEN|user|key|watch|scrips...,
        // OPENMBP|user|key|scrips, CLOSE..., CONNECT...) is applied to the caller's subscriptions;
        // the reply is a status record followed by the queued feed lines (61 records), except to
        // a lone subscription change, whose reply the client does not read.
        string Broadcast(Request r)
        {
            var session = r.Session;
            if (session == null) return Failed + "|Not logged in";
            bool read = !r.Fields.Any(f => (f.Value ?? "").Trim().StartsWith("OPEN") || (f.Value ?? "").Trim().StartsWith("CLOSE")) || r.Fields.Any(f => (f.Value ?? "").Trim().StartsWith("CONNECT"));
            foreach (var field in r.Fields)
            {
                var parts = (field.Value ?? "").Split('|');
                string code = parts[0].Trim().ToUpperInvariant();
                int first = code == "OPEN" || code == "CLOSE" ? 4 : 3;
                if (!code.StartsWith("OPEN") && !code.StartsWith("CLOSE")) continue;
                var scrips = parts.Skip(first).SelectMany(p => p.Split('~', ',')).Where(p => p.Trim().Length > 0).Select(code.EndsWith("MBP") ? (Func<string, string>)PictureScrip : Scrip).ToList();
                if (code.StartsWith("CLOSE")) lock (session) { if (scrips.Count == 0) session.Scrips.Clear(); scrips.ForEach(s => session.Scrips.Remove(s)); }
                else Subscribe(session, scrips);
            }
            lock (session)
            {
                var lines = new List<string> { Ok };
                while (read && session.Feed.Count > 0) lines.Add(FeedLine(session.Feed.Dequeue()));
                return string.Join("~", lines);
            }
        }

        // The session follows these scrips from now on; each new one's touchline (or market
        // picture) is queued at once.
        void Subscribe(Session session, IEnumerable<string> scrips)
        {
            lock (session)
                foreach (var s in scrips) if (session.Scrips.Add(s)) session.Feed.Enqueue(s.StartsWith("MBP|") ? MarketPicture(s) : Touchline(s.Split('|')[0], s.Split('|')[1]));
        }

        // A scrip key is "exchange^token", or a watch row's "token^exchange^market"; a bare token
        // has no exchange.
        static string Scrip(string key)
        {
            var parts = key.Trim().Split('^');
            if (parts.Length == 3) return ExchangeId(parts[1]) + "|" + parts[0];
            return ExchangeId(parts.Length > 1 ? parts[parts.Length - 2] : "") + "|" + parts[parts.Length - 1];
        }

        void Publish(string exchange, string token)
        {
            string line = null;
            lock (sessions)
                foreach (var s in sessions)
                    lock (s)
                    {
                        if (s.Scrips.Contains(exchange + "|" + token) || s.Scrips.Contains("|" + token))
                            s.Feed.Enqueue(line = line ?? Touchline(exchange, token));
                        foreach (var picture in s.Scrips.Where(k => k.StartsWith("MBP|" + exchange + "|" + token + "|")).ToList()) s.Feed.Enqueue(MarketPicture(picture));
                    }
        }

        // Message 61: code | time | exchange | market | token | nse token | zalvitro token | volume |
        // last | change sign | change | change % | last qty | last time | average | bid qty | bid |
        // total bid qty | ask qty | ask | total ask qty | close | open | high | low; prices in paise.
        // The market is the one given, else that of the scrip's orders.
        string Touchline(string exchange, string token, string marketId = null)
        {
            var q = market.Quote(exchange, token);
            Func<decimal, string> paise = v => ((long)Math.Round(v * 100)).ToString();
            long now = (long)(DateTime.UtcNow - new DateTime(1970, 1, 1)).TotalSeconds;
            long traded = q.Volume > 0 ? (long)(q.LastTime.ToUniversalTime() - new DateTime(1970, 1, 1)).TotalSeconds : 0;
            return string.Join("|", "61", now, exchange, marketId ?? q.Market ?? "", token, token, token, q.Volume, paise(q.Last), "+", "0", "0", q.LastQuantity, traded,
                paise(q.Average), q.BidQuantity, paise(q.Bid), q.TotalBid, q.AskQuantity, paise(q.Ask), q.TotalAsk, "0", paise(q.Open), paise(q.High), paise(q.Low));
        }
    }

    static class Program
    {
        static int Main(string[] args)
        {
            if (args.Length < 2 || !int.TryParse(args[0], out int port))
            {
                Console.Error.WriteLine("usage: TradingServer.exe <port> <loginId>:<password> [<loginId>:<password> ...]");
                return 2;
            }
            var passwords = args.Skip(1).Select(a => a.Split(new[] { ':' }, 2)).ToDictionary(p => p[0].Trim().ToUpperInvariant(), p => p.Length > 1 ? p[1] : "");
            new Server(passwords).Start(port);
            Console.WriteLine("Trading server listening on 127.0.0.1:" + port);
            Thread.Sleep(Timeout.Infinite);
            return 0;
        }
    }
}
