extern alias SocketConnection;
// The market watch requests of the main program's screens: the user's saved watches (the login's
// records 2 and 3), the watch's fields and formulas offered when one is made, the making, editing,
// loading and deleting of a watch, its default, and the scrips of its rows. Kept in memory per
// login id, from what the client sends.
using System;
using System.Collections.Generic;
using System.Linq;
using Constants;

namespace TradingServer
{
    class Watch
    {
        public long Id;
        public string Name, Legs = "1", Field4 = "", Type = "1";
        /// <summary>The columns: field id (0 for a formula), leg, formula id, position.</summary>
        public readonly List<int[]> Fields = new List<int[]>();
        /// <summary>The rows: row number, then per leg exchange, market and token.</summary>
        public readonly List<string[]> Rows = new List<string[]>();
        /// <summary>The id of each row's leg in the watch's replies (by the row's scrips and leg).</summary>
        public readonly Dictionary<string, long> EntryIds = new Dictionary<string, long>();
    }

    class WatchUser
    {
        public readonly List<Watch> Watches = new List<Watch>();
        public long Default;
        /// <summary>The user's formulas: id, name, formula text, number of legs.</summary>
        public readonly List<string[]> Formulas = new List<string[]>();
    }

    partial class Server
    {
        /// <summary>
        /// The fields a watch's leg can show, each a field of the touchline record 61 that the
        /// broadcast sends (see Touchline): id, name, position in the record, shown by default.
        /// </summary>
        static readonly object[][] WatchFields =
        {
            new object[] { 1, "Token", 4, false }, new object[] { 2, "Volume", 7, false }, new object[] { 3, "LTP", 8, true },
            new object[] { 4, "Change", 10, false }, new object[] { 5, "% Change", 11, false }, new object[] { 6, "LTQ", 12, false },
            new object[] { 7, "LTT", 13, false }, new object[] { 8, "ATP", 14, false }, new object[] { 9, "Bid Qty", 15, true },
            new object[] { 10, "Bid", 16, true }, new object[] { 11, "Total Bid Qty", 17, false }, new object[] { 12, "Ask Qty", 18, true },
            new object[] { 13, "Ask", 19, true }, new object[] { 14, "Total Ask Qty", 20, false }, new object[] { 15, "Close", 21, false },
            new object[] { 16, "Open", 22, false }, new object[] { 17, "High", 23, false }, new object[] { 18, "Low", 24, false },
        };

        readonly Dictionary<string, WatchUser> watchUsers = new Dictionary<string, WatchUser>();
        long lastWatch, lastWatchEntry;

        partial void AddMarketWatchServlets()
        {
            servlets[MarketwatchConstants.URL_PRE_ADD_ARBITRAGE_MARKET_WATCH] = r => WatchForm(r, false);
            servlets[MarketwatchConstants.URL_PRE_EDIT_ARBITRAGE_MARKET_WATCH] = r => WatchForm(r, true);
            servlets[MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH] = r => SaveWatch(r, false);
            servlets[MarketwatchConstants.URL_EDIT_ARBITRAGE_MARKET_WATCH] = r => SaveWatch(r, true);
            servlets[MarketwatchConstants.URL_LIST_ARBITRAGE_MARKET_WATCH] = LoadWatch;
            servlets[MarketwatchConstants.URL_DELETE_MARKET_WATCH] = DeleteWatch;
            servlets[MarketwatchConstants.URL_SAVE_DEFAULT_MARKET_WATCH] = SaveDefaultWatch;
            // The scrip bar names its servlet itself, with a capital letter.
            servlets[MarketwatchConstants.URL_ADD_ARBITRAGE_MARKET_WATCH_TOKENS] = servlets["/AddArbitrageMarketWatchTokens"] = AddWatchRow;
            servlets[MarketwatchConstants.URL_DELETE_ARBITRAGE_MARKET_WATCH_TOKENS] = DeleteWatchRows;
            // The watch's add of several scrips at once names its servlet with its own placeholder.
            servlets["DEFAULT_61_ROW_INDICATOR"] = AddWatchScrips;
        }

        // A feed line as the client's message reader (SocketConnection's) takes it: the code, then
        // the separator that its string table gives, then the fields.
        static string FeedLine(string line) => line.Substring(0, line.IndexOf('|')) + SocketConnection::a.b.뻽() + line.Substring(line.IndexOf('|'));

        WatchUser WatchesOf(Session session)
        {
            lock (watchUsers)
            {
                if (!watchUsers.TryGetValue(session.LoginId, out WatchUser user)) watchUsers[session.LoginId] = user = new WatchUser();
                return user;
            }
        }

        Watch FindWatch(Session session, string id)
        {
            var user = WatchesOf(session);
            lock (user) return user.Watches.FirstOrDefault(w => w.Id.ToString() == id.Trim());
        }

        /// <summary>
        /// The login's record 2: the number of watches, each as id | type | name, then each one's
        /// arbitrage percentage and type.
        /// </summary>
        string SavedWatchesRecord(Session session)
        {
            var user = WatchesOf(session);
            lock (user)
                return string.Join("|", new[] { user.Watches.Count.ToString() }
                    .Concat(user.Watches.SelectMany(w => new[] { w.Id.ToString(), w.Type, w.Name }))
                    .Concat(user.Watches.SelectMany(w => new[] { "0", "0" })));
        }

        /// <summary>The login's record 3: the id of the user's default watch, 0 for none.</summary>
        string DefaultWatchRecord(Session session)
        {
            var user = WatchesOf(session);
            lock (user) return user.Default.ToString();
        }

        // The form of a new watch: the fields a leg can show (id | - | name | legs it needs |
        // shown by default), then the user's formulas (id | name | - | legs). For an edited
        // watch the watch's row and its columns come first.
        string WatchForm(Request r, bool edit)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var records = new List<string> { string.Join("|", Ok, "", WatchFields.Length) };
            if (edit)
            {
                var watch = FindWatch(r.Session, r.Named(MarketWatchBean.f_Id));
                if (watch == null) return Failed + "|No market watch " + r.Named(MarketWatchBean.f_Id);
                records[0] = Ok + "|";
                records.Add(WatchHeader(r.Session, watch));
                records.Add(string.Join("|", Ok, "", watch.Fields.Count));
                records.AddRange(watch.Fields.Select(f => string.Join("|", f[3], "", f[1], f[3], f[0], FieldName(r.Session, f), "1",
                    f[2], FieldName(r.Session, f), f[2] > 0 ? "F" : "", "")));
                records.Add(string.Join("|", Ok, "", WatchFields.Length));
            }
            records.AddRange(WatchFields.Select(f => string.Join("|", f[0], "", f[1], "1", (bool)f[3] ? "1" : "0")));
            var user = WatchesOf(r.Session);
            lock (user)
            {
                records.Add(string.Join("|", Ok, "", user.Formulas.Count));
                records.AddRange(user.Formulas.Select(f => string.Join("|", f[0], f[1], "", f[3])));
            }
            return string.Join("~", records);
        }

        string FieldName(Session session, int[] field)
        {
            if (field[0] > 0) return WatchFields.Where(f => (int)f[0] == field[0]).Select(f => (string)f[1]).FirstOrDefault() ?? field[0].ToString();
            var user = WatchesOf(session);
            lock (user) return user.Formulas.Where(f => f[0] == field[2].ToString()).Select(f => f[1]).FirstOrDefault() ?? "";
        }

        // A watch's row: id | user | name | segment | format | created by/at | updated by/at |
        // fields 1 to 4 (field 4 the legs as name^exchange^market) | row state | type | admin |
        // number of legs | sort type | sort frequency.
        static string WatchHeader(Session session, Watch watch) =>
            string.Join("|", watch.Id, session.UserId, watch.Name, "1", "0", session.UserId, "", session.UserId, "", "", "", "", watch.Field4,
                "0", watch.Type, "N", watch.Legs, "0", "0");

        // Makes or changes a watch from its name, legs (one at least) and the chosen fields (field
        // id, leg and formula id of each, numbered from 0); a new name must not be taken. A watch
        // sent under other names (the list's import sends its file's) is read at the places where
        // the maintenance window sends each value.
        string SaveWatch(Request r, bool edit)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            bool named = r.Fields.Any(f => f.Key == MarketWatchBean.f_Name);
            string Sent(string field, int at) => named ? r.Named(field) : r.At(at);
            string name = Sent(MarketWatchBean.f_Name, 1).Trim();
            if (name.Length == 0) return Failed + "|Market watch name cannot be blank";
            var user = WatchesOf(r.Session);
            Watch watch;
            lock (user)
            {
                watch = edit ? user.Watches.FirstOrDefault(w => w.Id.ToString() == r.Named(MarketWatchBean.f_Id).Trim()) : new Watch();
                if (watch == null) return Failed + "|No market watch " + r.Named(MarketWatchBean.f_Id);
                if (user.Watches.Any(w => w != watch && w.Name.Equals(name, StringComparison.OrdinalIgnoreCase)))
                    return Failed + "|Market watch " + name + " already exists";
                int.TryParse(Sent(MarketwatchConstants.PARAMNUMBEROFMARKETWATCHFIELDS, 12), out int count);
                watch.Fields.Clear();
                for (int i = 0; i < count; i++)
                {
                    int.TryParse(Sent(MarketWatchFieldBean.f_FieldId + i, 13 + i * 9), out int field);
                    int.TryParse(Sent(MarketWatchFieldBean.f_LegId + i, 14 + i * 9), out int leg);
                    int.TryParse(Sent(MarketWatchFieldBean.f_FMId + i, 15 + i * 9), out int formula);
                    if (field > 0 || formula > 0) watch.Fields.Add(new[] { field, leg, formula, watch.Fields.Count + 1 });
                }
                if (watch.Fields.Count == 0) return Failed + "|Please select atleast one field";
                watch.Name = name;
                watch.Legs = int.TryParse(Sent(MarketWatchBean.f_NoOfLegs, 4), out int legs) && legs > 1 ? legs.ToString() : "1";
                watch.Field4 = Sent(MarketWatchBean.f_Field4, 10);
                if (!edit)
                {
                    watch.Id = ++lastWatch;
                    user.Watches.Add(watch);
                }
            }
            return Ok + "|Market watch " + name + " saved~" + WatchHeader(r.Session, watch);
        }

        // A watch with its scrips as the watch windows read it: the status, the watch's row, the
        // columns (id | field | leg | position | name | formula | width | alignment | hidden | type |
        // position in the touchline record | sort order | sort sequence | row state), the touchline
        // record of each scrip, and the rows (per leg id | exchange | market | token | row state |
        // decimals). The watch id is sent second.
        string LoadWatch(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var watch = FindWatch(r.Session, r.At(1));
            if (watch == null) return Failed + "|No market watch " + r.At(1);
            lock (watch) return WatchReply(r.Session, watch, watch.Rows);
        }

        string WatchReply(Session session, Watch watch, IList<string[]> rows)
        {
            var records = new List<string> { string.Join("|", Ok, "", rows.Count), WatchHeader(session, watch), "||" + watch.Fields.Count };
            var user = WatchesOf(session);
            foreach (var f in watch.Fields)
            {
                var field = WatchFields.FirstOrDefault(w => (int)w[0] == f[0]);
                string formula;
                lock (user) formula = f[2] > 0 ? user.Formulas.Where(u => u[0] == f[2].ToString()).Select(u => u[2]).FirstOrDefault() ?? "" : "";
                records.Add(string.Join("|", f[3], f[0], f[1], f[3] - 1, FieldName(session, f), formula, "80", f[2] > 0 ? "R" : "L", "0", "N",
                    field == null ? -1 : (int)field[2], "0", "0", "1"));
            }
            var scrips = rows.SelectMany(row => Enumerable.Range(0, (row.Length - 1) / 3).Select(l => new[] { row[1 + l * 3], row[2 + l * 3], row[3 + l * 3] }))
                .GroupBy(s => string.Join("|", s)).Select(g => g.First()).ToList();
            records.Add("||" + scrips.Count);
            records.AddRange(scrips.Select(s => Touchline(s[0], s[2], s[1])));
            records.Add("||" + rows.Count);
            records.AddRange(rows.Select(row => string.Join("|", Enumerable.Range(0, (row.Length - 1) / 3)
                .Select(l => string.Join("|", EntryId(watch, row, l), row[1 + l * 3], row[2 + l * 3], row[3 + l * 3], "1", "2")))));
            return string.Join("~", records);
        }

        // A row's leg keeps its id from one reply to the next: the grid deletes the row by it.
        long EntryId(Watch watch, string[] row, int leg)
        {
            if (!watch.EntryIds.TryGetValue(EntryKey(row, leg), out long id)) watch.EntryIds[EntryKey(row, leg)] = id = ++lastWatchEntry;
            return id;
        }

        static string EntryKey(string[] row, int leg) => string.Join("|", row.Skip(1)) + "|" + leg;

        // A row of scrips added from the scrip bar: the number of legs, then twelve values a leg
        // (watch id, market, exchange, token, symbol, series, instrument, expiry, strike, option
        // type, row number, leg). Answers the row as LoadWatch does; the session that added it
        // follows its scrips on the feed, as after the watch's OPEN. The import of a watch's file
        // sends the number of its scrips, an empty watch id, then a leg's values but the leg for
        // each scrip, a row of one leg.
        string AddWatchRow(Request r)
        {
            int.TryParse(r.At(0), out int legs);
            if (r.At(1).Trim().Length == 0)
                return AddWatchRows(r, r.At(2), Enumerable.Range(0, legs).Select(i => new[] { r.At(12 + i * 11), ExchangeId(r.At(4 + i * 11)), r.At(3 + i * 11), r.At(5 + i * 11) }).ToList());
            var row = new List<string> { r.At(11) };
            for (int leg = 0; leg < legs; leg++)
            {
                int at = 1 + leg * 12;
                row.AddRange(new[] { ExchangeId(r.At(at + 2)), r.At(at + 1), r.At(at + 3) });
            }
            return AddWatchRows(r, r.At(1), legs < 1 ? new string[0][] : new[] { row.ToArray() });
        }

        // Scrips added to a watch at once (from a file, the search): twelve values a scrip, as a leg
        // of the scrip bar's row, then four closing pairs, the first the number of scrips. Each
        // scrip becomes a row of one leg.
        string AddWatchScrips(Request r)
        {
            int.TryParse(r.At(r.Fields.Count - 4), out int count);
            return AddWatchRows(r, r.At(0), Enumerable.Range(0, Math.Min(count, r.Fields.Count / 12))
                .Select(i => new[] { r.At(i * 12 + 10), ExchangeId(r.At(i * 12 + 2)), r.At(i * 12 + 1), r.At(i * 12 + 3) }).ToList());
        }

        string AddWatchRows(Request r, string watchId, IList<string[]> rows)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            if (rows.Count == 0) return Failed + "|No scrip given";
            var watch = FindWatch(r.Session, watchId);
            if (watch == null) return Failed + "|No market watch " + watchId;
            foreach (var row in rows)
                for (int leg = 0; leg < (row.Length - 1) / 3; leg++)
                    if (!long.TryParse(row[3 + leg * 3], out long token) || token <= 0) return Failed + "|No scrip given for leg " + (leg + 1);
            lock (watch)
            {
                if (rows.Any(row => watch.Rows.Any(w => w.Skip(1).SequenceEqual(row.Skip(1))))) return Failed + "|The scrip is already in the market watch";
                watch.Rows.AddRange(rows);
                Subscribe(r.Session, rows.SelectMany(row => Enumerable.Range(0, (row.Length - 1) / 3).Select(l => Scrip(row[3 + l * 3] + "^" + row[1 + l * 3] + "^" + row[2 + l * 3]))));
                return WatchReply(r.Session, watch, rows);
            }
        }

        // Removes the rows of the scrips whose keys (token^exchange^market, comma separated) are
        // sent with the watch id, and the rows whose legs' ids (as the replies gave them) the
        // multi-leg grid sends, one a leg (ServiceRowId0...).
        string DeleteWatchRows(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var user = WatchesOf(r.Session);
            List<Watch> watches;
            lock (user) watches = user.Watches.ToList();
            var ids = r.Fields.Where(f => f.Key.StartsWith("ServiceRowId")).Select(f => f.Value.Trim()).ToList();
            int removed = 0;
            foreach (var watch in watches)
                lock (watch)
                    removed += watch.Rows.RemoveAll(row => (r.Fields.Any(f => f.Value.Trim() == watch.Id.ToString())
                        && r.Fields.Any(f => f.Value.Split(',', '~').Any(k => k.Trim() == row[3] + "^" + row[1] + "^" + row[2])))
                        || Enumerable.Range(0, (row.Length - 1) / 3).Any(l => watch.EntryIds.TryGetValue(EntryKey(row, l), out long id) && ids.Contains(id.ToString())));
            return Ok + "|" + removed + " scrips removed";
        }

        string DeleteWatch(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var user = WatchesOf(r.Session);
            lock (user)
            {
                if (user.Watches.RemoveAll(w => w.Id.ToString() == r.Named(MarketWatchBean.f_Id).Trim()) == 0) return Failed + "|No market watch " + r.Named(MarketWatchBean.f_Id);
                if (user.Default.ToString() == r.Named(MarketWatchBean.f_Id).Trim()) user.Default = 0;
            }
            return Ok + "|Market watch deleted";
        }

        // The default watch, opened at the next login; 0 for none.
        string SaveDefaultWatch(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string id = r.At(0).Trim();
            var user = WatchesOf(r.Session);
            lock (user)
            {
                if (id != "0" && !user.Watches.Any(w => w.Id.ToString() == id)) return Failed + "|No market watch " + id;
                user.Default = long.Parse(id);
            }
            return Ok + "|Default market watch saved";
        }
    }
}
