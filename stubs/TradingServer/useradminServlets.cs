// The requests of the main program's user administration windows: the user's formulas, the
// preferred exchange of each market and the users' identifiers at the exchanges, kept in memory
// from what the client sends, and the 6A/7A entries, numbered and answered; the 6A/7A request and
// its fields are named by placeholders (their names are not in the client's tree), so it is read by
// position.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Net;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        /// <summary>The preferred exchange of each market (equity, derivative, currency), by login id.</summary>
        readonly Dictionary<string, Dictionary<string, string>> preferredExchanges = new Dictionary<string, Dictionary<string, string>>();
        static readonly string[] PreferenceMarkets = { General.MKT_EQUITY_VALUE, General.MKT_DERIVATIVE_VALUE, General.MKT_CURRENCY_VALUE };
        /// <summary>The identifiers: id, user, exchange, market, segment, exchange id, trader, broker.</summary>
        readonly List<string[]> identifiers = new List<string[]>();
        static readonly string[] IdentifierColumns = { UserExchangeIdentifier.f_Id, UserExchangeIdentifier.f_UserId, UserExchangeIdentifier.f_Exchange, UserExchangeIdentifier.f_Market,
            UserExchangeIdentifier.f_Segment, UserExchangeIdentifier.f_NnfExchangeId, UserExchangeIdentifier.f_TraderId, UserExchangeIdentifier.f_BrokerId };
        long lastIdentifier, lastFormula, lastEntry;

        partial void AddUserAdminServlets()
        {
            servlets[UserConstants.URL_LIST_Formula] = ListFormulas;
            servlets[UserConstants.URL_ADD_Formula] = servlets[UserConstants.URL_EDIT_FORMULA] = SaveFormula;
            servlets[UserConstants.URL_PRE_EDIT_Formula] = FormulaToEdit;
            servlets[UserConstants.URL_DELETE_Formula] = r =>
            {
                if (r.Session == null) return Failed + "|Not logged in";
                var user = WatchesOf(r.Session);
                lock (user) return user.Formulas.RemoveAll(f => f[0] == r.Named(Formula.f_Id).Trim()) > 0 ? Ok + "|Formula deleted" : Failed + "|No formula " + r.Named(Formula.f_Id);
            };
            servlets["/ListInterOpPrefExchange"] = ListPreferredExchanges;
            servlets["/EditInterOpPrefExchange"] = SavePreferredExchanges;
            servlets[UserConstants.URL_LIST_EXCHANGEIDENTIFIER] = r => r.Session == null ? Failed + "|Not logged in" : ListIdentifiers(r);
            servlets[UserConstants.URL_ADD_EXCHANGEIDENTIFIER] = servlets[UserConstants.URL_EDIT_EXCHANGEIDENTIFIER] = SaveIdentifier;
            servlets[UserConstants.URL_PRE_EDIT_EXCHANGEIDENTIFIER] = r => r.Session == null ? Failed + "|Not logged in" : IdentifierToEdit(r);
            servlets[UserExchangeIdentifier.SERVLET_NAME_DELETE_EXCHANGEiDENTIFIER] = r =>
            {
                if (r.Session == null) return Failed + "|Not logged in";
                lock (identifiers) return identifiers.RemoveAll(i => i[0] == r.Named(UserExchangeIdentifier.f_Id).Trim()) > 0 ? Ok + "|Identifier deleted" : Failed + "|No identifier " + r.Named(UserExchangeIdentifier.f_Id);
            };
            servlets["REQ_6A_7A_ENTRY"] = Entry6A7A;
        }

        // The user's formulas whose name and back-office id are those sent (when sent), in the
        // list layout: id | name | formula | formula as typed | legs | back-office id.
        string ListFormulas(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string name = r.Named(Formula.f_Name).Trim(), backOffice = r.Named(Formula.f_UsBackOfficeid).Trim();
            var user = WatchesOf(r.Session);
            lock (user)
                return List(new[] { "Id", "FormulaName", "CommandString", "FormulaDescription", "NoOfLegs", "UsBackOfficeId" }, "NSSSNS",
                    user.Formulas.Where(f => (name.Length == 0 || f[1].Equals(name, StringComparison.OrdinalIgnoreCase)) && (backOffice.Length == 0 || f[5].Equals(backOffice, StringComparison.OrdinalIgnoreCase)))
                        .Select(f => new[] { f[0], f[1], f[2], f[4], f[3], f[5] }));
        }

        // A new formula (no id) or the one of its id: its name, the formula with the other formulas
        // it names written out, the formula as typed (both sent encoded) and its legs. A name is
        // the user's once.
        string SaveFormula(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string id = r.Named(Formula.f_Id).Trim(), name = r.Named(Formula.f_Name).Trim();
            string formula = WebUtility.UrlDecode(r.Named(Formula.f_FormuLa)), typed = WebUtility.UrlDecode(r.Named(Formula.f_Field3));
            if (name.Length == 0 || formula.Trim().Length == 0) return Failed + "|A formula needs a name and a formula";
            if (!int.TryParse(r.Named(Formula.f_NoofleGs), out int legs) || legs < 1) return Failed + "|Invalid number of legs";
            var user = WatchesOf(r.Session);
            lock (user)
            {
                if (user.Formulas.Any(f => f[0] != id && f[1].Equals(name, StringComparison.OrdinalIgnoreCase))) return Failed + "|A formula " + name + " exists";
                var kept = user.Formulas.FirstOrDefault(f => f[0] == id);
                if (kept == null && id.Length > 0 && id != "-1") return Failed + "|No formula " + id;
                if (kept == null) user.Formulas.Add(kept = new string[6]);
                kept[0] = kept[0] ?? (++lastFormula).ToString();
                kept[1] = name; kept[2] = formula; kept[3] = legs.ToString(); kept[4] = typed; kept[5] = r.Named(UserConstants.PARAMUSERBACKOFFICEID).Trim();
                return Ok + "|Formula " + name + " saved|" + kept[0];
            }
        }

        // Record 1 of a formula as the formula builder reads it: id | user | name | formula | legs |
        // created and updated by and at | fields 1 to 4 | row state | back-office id.
        string FormulaToEdit(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var user = WatchesOf(r.Session);
            lock (user)
            {
                var f = user.Formulas.FirstOrDefault(x => x[0] == r.Named(Formula.f_Id).Trim());
                return f == null ? Failed + "|No formula " + r.Named(Formula.f_Id)
                    : Ok + "|~" + string.Join("|", f[0], r.Session.UserId, f[1], f[2], f[3], "", "", "", "", "", "", f[4], "", "0", f[5]);
            }
        }

        Dictionary<string, string> PreferencesOf(Session session)
        {
            lock (preferredExchanges)
            {
                if (!preferredExchanges.TryGetValue(session.LoginId, out var preferences))
                    preferredExchanges[session.LoginId] = preferences = PreferenceMarkets.ToDictionary(m => m, m => General.EX_ZALVITRO_VALUE);
                return preferences;
            }
        }

        // The number of markets, then each market | its preferred exchange | whether it is the
        // exchange first given (Y) or one the user chose (N). Every market starts on ZALVITRO.
        string ListPreferredExchanges(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var preferences = PreferencesOf(r.Session);
            lock (preferences)
                return string.Join("~", new[] { PreferenceMarkets.Length + "|" }.Concat(PreferenceMarkets.Select(m => string.Join("|", m, preferences[m], preferences[m] == General.EX_ZALVITRO_VALUE ? "Y" : "N"))));
        }

        // The markets and exchanges sent (market|exchange, joined by "~"), each an exchange that
        // trades the market.
        string SavePreferredExchanges(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var pairs = r.At(1).Split(new[] { '~' }, StringSplitOptions.RemoveEmptyEntries).Select(p => p.Split('|')).ToList();
            foreach (var pair in pairs)
                if (pair.Length != 2 || !PreferenceMarkets.Contains(pair[0]) || !Exchanges.Any(e => e[0] == pair[1] && e.Skip(2).Any(m => m.Split('^')[0] == pair[0])))
                    return Failed + "|Invalid market and exchange " + string.Join("|", pair);
            var preferences = PreferencesOf(r.Session);
            lock (preferences) foreach (var pair in pairs) preferences[pair[0]] = pair[1];
            return Ok + "|Preferred exchanges saved";
        }

        // The identifiers that match every filter sent (login id, broker, trader, exchange,
        // market, segment; an id 0 is none), in the list layout.
        string ListIdentifiers(Request r)
        {
            var filters = new[] { "", UserConstants.PARAMUSERLOGINID, UserConstants.PARAMUSEREXCHANGE, UserConstants.PARAMUSERMARKET, UserConstants.PARAMUSERSEGMENT, "",
                UserConstants.PARAMUSEREXCHANGETRADERID, UserConstants.PARAMUSEREXCHANGEBRID }.Select(n => n.Length == 0 ? "" : r.Named(n).Trim()).ToArray();
            lock (identifiers)
                return List(IdentifierColumns, "NSNNNSSS", identifiers.Where(i => filters.Select((f, n) => f.Length == 0 || f == "0" || i[n].Equals(f, StringComparison.OrdinalIgnoreCase)).All(m => m)).ToList());
        }

        string IdentifierToEdit(Request r)
        {
            lock (identifiers)
            {
                var found = identifiers.FirstOrDefault(i => i[0] == r.Named(UserExchangeIdentifier.f_Id).Trim());
                return found == null ? Failed + "|No identifier " + r.Named(UserExchangeIdentifier.f_Id) : List(IdentifierColumns, "NSNNNSSS", new[] { found });
            }
        }

        // A new identifier (no id sent) or the one of its id: a user of the server, an exchange
        // and its identifier there; a user has one identifier an exchange and market.
        string SaveIdentifier(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var values = IdentifierColumns.Select(c => r.Named(c).Trim()).ToArray();
            if (!passwords.ContainsKey(values[1].ToUpperInvariant())) return Failed + "|No user " + values[1];
            if (!Exchanges.Any(e => e[0] == values[2])) return Failed + "|Unknown exchange " + values[2];
            if (values[5].Length == 0) return Failed + "|No exchange identifier given";
            lock (identifiers)
            {
                var kept = identifiers.FirstOrDefault(i => i[0] == values[0]);
                if (kept == null && values[0].Length > 0) return Failed + "|No identifier " + values[0];
                if (identifiers.Any(i => i != kept && i[1].Equals(values[1], StringComparison.OrdinalIgnoreCase) && i[2] == values[2] && i[3] == values[3]))
                    return Failed + "|" + values[1] + " has an identifier at that exchange and market";
                if (kept == null) identifiers.Add(kept = new string[IdentifierColumns.Length]);
                values[0] = kept[0] ?? (++lastIdentifier).ToString();
                values.CopyTo(kept, 0);
                return Ok + "|Identifier " + values[5] + " of " + values[1] + " saved";
            }
        }

        // A 6A/7A entry of an institutional trade: token, contract number, custodian, quantity,
        // value, contract date, side, client, ..., settlement date and number, block deal flag.
        string Entry6A7A(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            if (r.At(2).Trim().Length == 0) return Failed + "|No custodian given";
            if (!long.TryParse(r.At(3), out long quantity) || quantity <= 0) return Failed + "|Quantity must be more than zero";
            if (!decimal.TryParse(r.At(4), NumberStyles.Number, CultureInfo.InvariantCulture, out decimal value) || value <= 0) return Failed + "|Invalid contract value";
            long number;
            lock (notes) number = ++lastEntry;
            return Ok + "|6A/7A entry " + number + ": " + r.At(6) + " " + quantity + " of " + r.At(0) + " worth " + Money(value) + " for " + r.At(7) + " through custodian " + r.At(2).Trim();
        }
    }
}
