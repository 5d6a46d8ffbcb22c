// The requests of the main program's report and administration screens: the user audit report
// (every login kept with its session), the roles and the actions each allows or refuses, the users of each role, a user's account at each depository, and the records that the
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
        /// <summary>The depositories and banks (id, name) the server knows.</summary>
        static readonly string[][] Depositories = { new[] { "1", "NSDL" }, new[] { "2", "CDSL" } };
        static readonly string[][] Banks = { new[] { "1", "First Bank" }, new[] { "2", "Second Bank" } };
        /// <summary>The user groups (id, name) the server knows.</summary>
        static readonly string[][] Groups = { new[] { "1", "Dealers" }, new[] { "2", "Branch Dealers" }, new[] { "3", "Clients" } };
        /// <summary>The actions (id, name) a role can allow or refuse.</summary>
        static readonly string[][] Actions = { new[] { "1", "Place orders" }, new[] { "2", "Modify orders" }, new[] { "3", "Cancel orders" }, new[] { "4", "View reports" } };
        /// <summary>A role: id, name, creator, and its actions (role-action id, action id, grant: 0 allowed, 1 refused).</summary>
        class Role
        {
            public long Id;
            public string Name, CreatedBy;
            public List<string[]> Actions = new List<string[]>();
            /// <summary>The role's users: association id, user id.</summary>
            public readonly List<string[]> Users = new List<string[]>();
        }
        readonly List<Role> roles = new List<Role>();
        long lastRoleAction, lastRoleUser;

        partial void AddReportAndAdminServlets()
        {
            var login = servlets["UrlLogin"];
            servlets["UrlLogin"] = r => Audited(r, login(r));
            servlets["/UserManager/UserAuditReport"] = AuditReport;
            servlets[ListRightLimits.SERVELET_NAME_LIST_RIGHT_LIMITS] = ListRightsLimits;
            servlets[ActionBean.SERVLET_GET_ACTIONS] = r => r.Session == null ? Failed + "|Not logged in"
                : Ok + "|~" + string.Join("|", Actions.Select(a => a[0])) + "~" + string.Join("|", Actions.Select(a => a[1]));
            servlets[RoleBean.SERVLET_LIST_ROLES] = r => ListRoles(r, r.Named(AccesscontrolConstants.PARAMROLENAME));
            // The roles and users window names its parameters through the program's hidden texts:
            // its requests are read by position.
            servlets[UserRoleBean.SERVLET_GET_SEARCH_ROLES] = r => ListRoles(r, r.At(0));
            servlets[UserRoleBean.SERVLET_GET_SEARCH_USERS] = SearchUsers;
            servlets[UserRoleBean.SERVLET_VIEW_USERROLES] = RoleUsers;
            servlets[UserRoleBean.SERVLET_SAVE_ROLE_USERS] = SaveRoleUsers;
            // The groups whose name holds the text sent (the group search's only field): three
            // records before the rows, each row id | name.
            servlets["AGGROUPS"] = r => r.Session == null ? Failed + "|Not logged in"
                : string.Join("~", new[] { Ok + "|", "", "" }.Concat(Groups.Where(g => g[1].IndexOf(r.Fields.Where(f => f.Key.Length > 0).Select(f => f.Value).FirstOrDefault() ?? "", StringComparison.OrdinalIgnoreCase) >= 0)
                    .Select(g => string.Join("|", g))));
            servlets[RoleActionBean.SERVLET_GET_ROLE_DETAILS] = RoleDetails;
            servlets[RoleActionBean.SERVLET_ADD_ROLE] = servlets[RoleActionBean.SERVLET_EDIT_ROLE] = SaveRole;
            servlets[RoleActionBean.SERVLET_DELETE_ROLE] = r =>
            {
                if (r.Session == null) return Failed + "|Not logged in";
                lock (roles) return roles.RemoveAll(x => x.Id.ToString() == r.Named(RoleBean.f_Id)) > 0 ? Ok + "|Role deleted" : Failed + "|No role " + r.Named(RoleBean.f_Id);
            };
            Accounts(UserDPBean.URL_LIST_DP, UserDPBean.URL_PRE_EDIT_DP, UserDPBean.URL_EDIT_DP, Depositories, UserDPBean.f_DpId, UserDPBean.DPAccountNumber, UserDPBean.DPSystem);
            Accounts(UserBankBean.URL_LIST_BANK, UserBankBean.URL_PRE_EDIT_BANK, UserBankBean.URL_EDIT_BANK, Banks, UserBankBean.f_BnkId, UserBankBean.BankAccountNumber, null);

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

        // The roles whose name holds the text sent: status | message | count, then the ids in one
        // record and the names in the next.
        string ListRoles(Request r, string text)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            text = text.Trim();
            lock (roles)
            {
                var found = roles.Where(x => x.Name.IndexOf(text, StringComparison.OrdinalIgnoreCase) >= 0).ToList();
                return Ok + "||" + found.Count + "~" + string.Join("|", found.Select(x => x.Id)) + "~" + string.Join("|", found.Select(x => x.Name));
            }
        }

        /// <summary>The server's users (user id, login id) whose login id holds the text.</summary>
        List<string[]> Users(string text) => passwords.Keys.Select((login, i) => new[] { (1001 + i).ToString(), login })
            .Where(u => u[1].IndexOf(text.Trim(), StringComparison.OrdinalIgnoreCase) >= 0).ToList();

        // The users found by the text sent (its login id, back-office id or name, which are one
        // here): status | message | count, then the ids in one record and the names in the next.
        string SearchUsers(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var found = Users(r.At(0));
            return Ok + "||" + found.Count + "~" + string.Join("|", found.Select(u => u[0])) + "~" + string.Join("|", found.Select(u => u[1]));
        }

        // The users of a role (position 0) found by the text sent (position 1, all when empty):
        // status | message | count, then each association id | user id | name | row state.
        string RoleUsers(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var users = Users(r.At(1));
            lock (roles)
            {
                var role = roles.FirstOrDefault(x => x.Id.ToString() == r.At(0).Trim());
                if (role == null) return Failed + "|No role " + r.At(0);
                var found = role.Users.Select(u => new[] { u[0], u[1], users.Where(x => x[0] == u[1]).Select(x => x[1]).FirstOrDefault() }).Where(u => u[2] != null).ToList();
                return string.Join("~", new[] { Ok + "||" + found.Count }.Concat(found.Select(u => string.Join("|", u[0], u[1], u[2], "0"))));
            }
        }

        // Gives a role (position 0) the users named in the ids added (position 1) and takes those
        // named in the ids removed (position 2) from it.
        string SaveRoleUsers(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            Func<string, List<string>> named = ids => Users("").Select(u => u[0]).Where(ids.Contains).ToList();
            lock (roles)
            {
                var role = roles.FirstOrDefault(x => x.Id.ToString() == r.At(0).Trim());
                if (role == null) return Failed + "|No role " + r.At(0);
                var removed = named(r.At(2));
                role.Users.RemoveAll(u => removed.Contains(u[1]));
                foreach (var user in named(r.At(1)).Where(u => !role.Users.Any(x => x[1] == u))) role.Users.Add(new[] { (++lastRoleUser).ToString(), user });
                return Ok + "|Users of role " + role.Name + " saved";
            }
        }

        // A role's actions, one record each (role-action id | action id | grant | row state), then
        // its row state and creator.
        string RoleDetails(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            lock (roles)
            {
                var role = roles.FirstOrDefault(x => x.Id.ToString() == r.Named(RoleBean.f_Id));
                if (role == null) return Failed + "|No role " + r.Named(RoleBean.f_Id);
                return string.Join("~", new[] { Ok + "||" + role.Actions.Count }.Concat(role.Actions.Select(a => string.Join("|", a[0], a[1], a[2], "0"))).Concat(new[] { "0|" + role.CreatedBy }));
            }
        }

        // Adds a role (no id sent) or replaces the one of the id, with the actions numbered
        // 0 .. ROW_COUNT - 1 (acid<n>, grant<n>); a role needs a name and known actions.
        string SaveRole(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string name = r.Named(RoleBean.f_Name).Trim();
            if (name.Length == 0) return Failed + "|A role needs a name";
            int.TryParse(r.Named(AccesscontrolConstants.PARAMROWCOUNT), out int count);
            var actions = new List<string[]>();
            for (int i = 0; i < count; i++)
            {
                string action = r.Named(RoleActionBean.f_AcId + i), grant = r.Named(RoleActionBean.f_Grant + i);
                if (!Actions.Any(a => a[0] == action)) return Failed + "|Unknown action " + action;
                actions.Add(new[] { "", action, grant == "1" ? "1" : "0" });
            }
            lock (roles)
            {
                var role = roles.FirstOrDefault(x => x.Id.ToString() == r.Named(RoleBean.f_Id));
                if (role == null && r.Named(RoleBean.f_Id).Length > 0) return Failed + "|No role " + r.Named(RoleBean.f_Id);
                if (roles.Any(x => x != role && x.Name.Equals(name, StringComparison.OrdinalIgnoreCase))) return Failed + "|A role " + name + " exists";
                if (role == null) roles.Add(role = new Role { Id = roles.Count == 0 ? 1 : roles.Max(x => x.Id) + 1, CreatedBy = r.Session.LoginId });
                role.Name = name;
                foreach (var a in actions) a[0] = (++lastRoleAction).ToString();
                role.Actions = actions;
                return Ok + "|Role " + name + " saved";
            }
        }

        /// <summary>
        /// Registers the requests of a user's accounts at depositories or banks: the list of the
        /// institutions (status | message | count, then id | name), a user's account at one
        /// (status | message | number | the other field) and its saving; a new account needs its
        /// number, a known institution and a user.
        /// </summary>
        void Accounts(string list, string fetch, string save, string[][] institutions, string idField, string numberField, string otherField)
        {
            var accounts = new Dictionary<string, string[]>();
            Func<Request, string> key = r => r.Named(idField) + "|" + r.Named(UserBean.f_BackOfficeId).Trim();
            servlets[list] = r => r.Session == null ? Failed + "|Not logged in"
                : string.Join("~", new[] { Ok + "||" + institutions.Length }.Concat(institutions.Select(d => string.Join("|", d))));
            servlets[fetch] = r =>
            {
                if (r.Session == null) return Failed + "|Not logged in";
                lock (accounts)
                    return accounts.TryGetValue(key(r), out var account) ? Ok + "||" + account[0] + "|" + account[1]
                        : Failed + "|No account of " + r.Named(UserBean.f_BackOfficeId).Trim() + " there";
            };
            servlets[save] = r =>
            {
                if (r.Session == null) return Failed + "|Not logged in";
                string user = r.Named(UserBean.f_BackOfficeId).Trim(), number = r.Named(numberField).Trim();
                if (!institutions.Any(d => d[0] == r.Named(idField))) return Failed + "|Unknown " + idField + " " + r.Named(idField);
                if (user.Length == 0) return Failed + "|No back office id given";
                lock (accounts)
                {
                    if (number.Length == 0 && !accounts.ContainsKey(key(r))) return Failed + "|No account number given";
                    accounts[key(r)] = new[] { number, otherField == null ? "" : r.Named(otherField) };
                }
                return Ok + "|Account of " + user + " saved";
            };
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
