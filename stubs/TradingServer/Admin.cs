// The admin requests of 035_UserConfiguration's pages: a user's exchange licence (saved and
// listed) and the rights limits (added or edited, and fetched back for editing). Kept in memory.
using System.Collections.Generic;
using System.Linq;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        readonly Dictionary<string, long> licences = new Dictionary<string, long>();
        readonly List<List<KeyValuePair<string, string>>> rightsLimits = new List<List<KeyValuePair<string, string>>>();

        void AddAdminServlets()
        {
            servlets["DataServer.clsDataSave.SaveUserLicence"] = SaveUserLicence;
            servlets[General.LIST_LICENCE_USERS] = ListLicenceUsers;
            servlets[RightsLimits.SERVLET_NAME_ADD_RIGHTSLIMITS] = SaveRightsLimit;
            servlets[RightsLimits.SERVLET_NAME_EDIT_RIGHTSLIMITS] = SaveRightsLimit;
            servlets[RightsLimits.SERVLET_NAME_PREEDIT_RIGHTSLIMITS] = RightsLimit;
        }

        // The licence is one number, a bit per exchange and market, kept per back-office id.
        string SaveUserLicence(Request r)
        {
            string user = r.Named(General.BACKOFFICEID).Trim();
            if (user.Length == 0) return Failed + "|No back office id given";
            if (!long.TryParse(r.Named("USERLICENCE"), out long licence)) return Failed + "|Invalid licence";
            lock (licences) licences[user] = licence;
            return Ok + "|Licence of " + user + " saved";
        }

        // By user (USERLOGINID): record 1 is user | back-office id | licence. By licence bits
        // (BACKOFFICEID): the list of the users holding any of them.
        string ListLicenceUsers(Request r)
        {
            string user = r.Named(General.USERLOGINID).Trim();
            lock (licences)
            {
                if (r.Fields.Any(f => f.Key == General.USERLOGINID))
                    return licences.TryGetValue(user, out long licence) ? Ok + "|~" + user + "|" + user + "|" + licence : Failed + "|No licence for " + user;
                long.TryParse(r.Named(General.BACKOFFICEID), out long bits);
                return List(new[] { "User", "BackOfficeId", "Licence" }, "sss",
                    licences.Where(l => (l.Value & bits) != 0).Select(l => new[] { l.Key, l.Key, l.Value.ToString() }));
            }
        }

        // A limit is stored with the fields the page sent; "id" names the one to edit.
        string SaveRightsLimit(Request r)
        {
            var fields = r.Fields.Where(f => f.Key.Length > 0 && f.Key != RightsLimits.RLID).ToList();
            lock (rightsLimits)
            {
                int id;
                if (int.TryParse(r.Named(RightsLimits.RLID), out id) && id >= 1 && id <= rightsLimits.Count) rightsLimits[id - 1] = fields;
                else { rightsLimits.Add(fields); id = rightsLimits.Count; }
                return Ok + "|Rights limit " + id + " saved|" + id;
            }
        }

        // The limit of an id in the record layout the page reads: status, column names, three
        // empty records, the values.
        string RightsLimit(Request r)
        {
            lock (rightsLimits)
            {
                if (!int.TryParse(r.Named(RightsLimits.RLID), out int id) || id < 1 || id > rightsLimits.Count) return Failed + "|No rights limit " + r.Named(RightsLimits.RLID);
                var fields = rightsLimits[id - 1];
                return Ok + "|~" + RightsLimits.RLID + "|" + string.Join("|", fields.Select(f => f.Key)) + "~~~~" + id + "|" + string.Join("|", fields.Select(f => f.Value));
            }
        }
    }
}
