// The requests of the main program's report and administration screens: the user audit report
// (every login kept with its session), a user's account at each depository, and the records that the
// administration pages keep on the server (IP address ranges ...): each record is the fields the page sent, under the page's own
// names, kept in memory, listed, fetched back for editing, changed and deleted.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        /// <summary>One kind of record that a page keeps: each the fields it sent, with its id.</summary>
        class Kept
        {
            public readonly List<List<KeyValuePair<string, string>>> Rows = new List<List<KeyValuePair<string, string>>>();
            public long LastId;
        }

        readonly Dictionary<string, Kept> kept = new Dictionary<string, Kept>();
        /// <summary>The logins: login id | session | client address | machine | time | user id.</summary>
        readonly List<string[]> audit = new List<string[]>();
        /// <summary>The depositories (id, name) the server knows.</summary>
        static readonly string[][] Depositories = { new[] { "1", "NSDL" }, new[] { "2", "CDSL" } };
        /// <summary>The depository accounts by depository id and back-office id: account number and DP system.</summary>
        readonly Dictionary<string, string[]> dpAccounts = new Dictionary<string, string[]>();

        partial void AddReportAndAdminServlets()
        {
            var login = servlets["UrlLogin"];
            servlets["UrlLogin"] = r => Audited(r, login(r));
            servlets["/UserManager/UserAuditReport"] = AuditReport;
            servlets[UserDPBean.URL_LIST_DP] = r => r.Session == null ? Failed + "|Not logged in"
                : string.Join("~", new[] { Ok + "||" + Depositories.Length }.Concat(Depositories.Select(d => string.Join("|", d))));
            servlets[ListRightLimits.SERVELET_NAME_LIST_RIGHT_LIMITS] = ListRightsLimits;
            servlets[UserDPBean.URL_PRE_EDIT_DP] = DPAccount;
            servlets[UserDPBean.URL_EDIT_DP] = SaveDPAccount;

            Keep(UserConstants.URL_LIST_I_P_ADDRESS, UserConstants.URL_ADD_I_P_ADDRESS, UserConstants.URL_EDIT_I_P_ADDRESS,
                UserConstants.URL_PRE_EDIT_I_P_ADDRESS, UserConstants.URL_DELETE_I_P_ADDRESS, UserConstants.PARAMIPADDRESSID);
        }

        // A login that the server let in is kept for the audit report, with its session.
        string Audited(Request r, string reply)
        {
            if (!reply.StartsWith(LoginOk + "|")) return reply;
            var fields = reply.Split('~')[1].Split('|');
            string loginId;
            lock (sessions) loginId = sessions.First(s => s.Key == fields[1]).LoginId;
            lock (audit) audit.Add(new[] { loginId, fields[1], r.Client, r.Named("MachineId"), DateTime.Now.ToString("dd-MMM-yyyy HH:mm:ss", CultureInfo.InvariantCulture), fields[0], fields[5] });
            return reply;
        }

        // The audit report: the logins of a login id (all when none is given) between two dates.
        // Record 0 is the status; each login a record: login id | session | address | machine |
        // date | user id | role type | owner | status | last logged | currency | language.
        string AuditReport(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string loginId = r.Named(UserConstants.PARAMUSERLOGINID).Trim();
            Func<string, DateTime> day = s => DateTime.TryParseExact(s, "dd-MMM-yyyy", CultureInfo.InvariantCulture, DateTimeStyles.None, out DateTime d) ? d : DateTime.Today;
            DateTime from = day(r.Named("DateFrom")), to = day(r.Named("DateTo"));
            lock (audit)
            {
                var rows = audit.Where(a => (loginId.Length == 0 || a[0].Equals(loginId, StringComparison.OrdinalIgnoreCase))
                                            && day(a[4].Substring(0, 11)) >= from && day(a[4].Substring(0, 11)) <= to)
                                .Select(a => string.Join("|", a[0], a[1], a[2], a[3], a[4], a[5], a[6], "", "", a[4], "", ""));
                return string.Join("~", new[] { Ok + "|" }.Concat(rows));
            }
        }

        // The rights limits kept (Admin.cs) whose fields match every non-empty value the filter sent
        // under the same name; each row its id and its fields.
        string ListRightsLimits(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var filter = r.Fields.Where(f => f.Key.Length > 0 && f.Value.Length > 0).ToList();
            lock (rightsLimits)
            {
                var rows = rightsLimits.Select((fields, i) => new { fields, id = i + 1 })
                    .Where(x => filter.All(f => !x.fields.Any(g => g.Key == f.Key) || x.fields.Any(g => g.Key == f.Key && g.Value == f.Value)))
                    .Select(x => new[] { x.id.ToString() }.Concat(x.fields.Select(f => f.Value)).ToArray()).ToList();
                var columns = new[] { RightsLimits.RLID }.Concat(rightsLimits.Count > 0 ? rightsLimits[0].Select(f => f.Key) : new string[0]).ToArray();
                return List(columns, new string('S', columns.Length), rows);
            }
        }

        // A user's account at a depository: status | message | account number | DP system.
        string DPAccount(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            lock (dpAccounts)
                return dpAccounts.TryGetValue(r.Named(UserDPBean.f_DpId) + "|" + r.Named(UserBean.f_BackOfficeId).Trim(), out var account)
                    ? Ok + "||" + account[0] + "|" + account[1]
                    : Failed + "|No DP account of " + r.Named(UserBean.f_BackOfficeId).Trim() + " at this depository";
        }

        // Adds or changes the account; a new one needs its number and a known depository and user.
        string SaveDPAccount(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string dp = r.Named(UserDPBean.f_DpId), user = r.Named(UserBean.f_BackOfficeId).Trim(), number = r.Named(UserDPBean.DPAccountNumber).Trim();
            if (!Depositories.Any(d => d[0] == dp)) return Failed + "|Unknown depository " + dp;
            if (user.Length == 0) return Failed + "|No back office id given";
            lock (dpAccounts)
            {
                if (number.Length == 0 && !dpAccounts.ContainsKey(dp + "|" + user)) return Failed + "|No DP account number given";
                dpAccounts[dp + "|" + user] = new[] { number, r.Named(UserDPBean.DPSystem) };
            }
            return Ok + "|DP account of " + user + " saved";
        }

        /// <summary>
        /// Registers the list, add, edit, fetch and delete requests of one kind of record. A record
        /// is the named fields its page sent (the session's key and the client's pair, which carry
        /// no name, left out); its id is its first field, or the id parameter where one is named.
        /// </summary>
        void Keep(string list, string add, string edit, string fetch, string delete, string idParameter)
        {
            var store = new Kept();
            kept[list] = store;
            servlets[list] = r => r.Session == null ? Failed + "|Not logged in" : Listed(store);
            servlets[add] = servlets[edit] = r => r.Session == null ? Failed + "|Not logged in" : Saved(store, r);
            servlets[fetch] = r => r.Session == null ? Failed + "|Not logged in" : Fetched(store, Id(r, idParameter));
            servlets[delete] = r =>
            {
                if (r.Session == null) return Failed + "|Not logged in";
                lock (store) return store.Rows.RemoveAll(row => row[0].Value == Id(r, idParameter).ToString()) > 0 ? Ok + "|Deleted" : Failed + "|No record " + Id(r, idParameter);
            };
        }

        static long Id(Request r, string idParameter)
        {
            long.TryParse(r.Named(idParameter).Length > 0 ? r.Named(idParameter) : r.Fields.Where(f => f.Key.Length > 0).Select(f => f.Value).FirstOrDefault(), out long id);
            return id;
        }

        // A record with an id that is kept is replaced; any other is added under the next id.
        static string Saved(Kept store, Request r)
        {
            var fields = r.Fields.Where(f => f.Key.Length > 0).ToList();
            if (fields.Count == 0) return Failed + "|Nothing to save";
            lock (store)
            {
                long.TryParse(fields[0].Value, out long id);
                int at = store.Rows.FindIndex(row => row[0].Value == id.ToString());
                if (id <= 0 || at < 0) id = ++store.LastId;
                fields[0] = new KeyValuePair<string, string>(fields[0].Key, id.ToString());
                if (at >= 0) store.Rows[at] = fields; else store.Rows.Add(fields);
                return Ok + "|Saved|" + id;
            }
        }

        static string Listed(Kept store)
        {
            lock (store)
            {
                var columns = store.Rows.Count > 0 ? store.Rows[0].Select(f => f.Key).ToArray() : new string[0];
                return List(columns, new string('S', columns.Length), store.Rows.Select(row => row.Select(f => f.Value).ToArray()));
            }
        }

        // Record 1 holds the record's values in the order they were sent.
        static string Fetched(Kept store, long id)
        {
            lock (store)
            {
                var row = store.Rows.FirstOrDefault(x => x[0].Value == id.ToString());
                return row == null ? Failed + "|No record " + id : Ok + "|~" + string.Join("|", row.Select(f => f.Value));
            }
        }
    }
}
