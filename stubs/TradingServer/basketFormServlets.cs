// The product baskets of 026's basket form (BasketVM, opened from the main program's product
// basket menu): one servlet, named by the form's LangTags.CURLServlet, whose request type is the
// TraderId field: DESC lists a product's baskets (all of them for a blank product), NEW makes a
// basket of the scrips sent, SLST gives a basket's scrips, Yes adds, updates or deletes scrips of a
// basket, REMOVEBSKT deletes a basket. Kept in memory per login id, from what the client sends; a
// different thing from the baskets of basketServlets.cs (scrips with shares for an amount), so kept
// apart. Each reply is in the records the form's RefreshForm reads: status | message | count |
// request type, the baskets' column names, then the basket rows (whose TraderId column is the
// request type the form reads back); the scrips follow in SLST's reply.
using System.Collections.Generic;
using System.Linq;

namespace TradingServer
{
    class ProductBasket
    {
        public long Id;
        public string Name, Product, Member, Flags;
        /// <summary>The scrips: name, unique id, margin (as sent, scaled by 10000), allowed flag.</summary>
        public readonly List<string[]> Scrips = new List<string[]>();
    }

    partial class Server
    {
        /// <summary>The names the form sends its fields under, and its servlet's (its LangTags).</summary>
        const string FormServlet = "CURLServlet", FormBranch = "BranchId", FormMember = "MemberId", FormType = "TraderId",
            FormBasket = "BktName", FormProduct = "ProductId", FormFlags = "Flags", FormCount = "RecCnt", FormScrip = "ScripName",
            FormUniqueId = "UniqueId", FormMargin = "Margin", FormAllowed = "IsAllowed", FormAction = "Action";
        /// <summary>The form's request types and values: its error status and yes flag (LangTags.Yes), the scrip deleted, the bare success of a scrip deletion.</summary>
        const string FormList = "DESC", FormNew = "NEW", FormScrips = "SLST", FormRemove = "REMOVEBSKT", FormYes = "Yes", FormDelete = "Delete", FormSuccess = "SUCCESS";
        static readonly string FormColumns = string.Join("|", FormBranch, FormMember, FormType, FormBasket, FormProduct, FormFlags, "BasketId");

        readonly Dictionary<string, List<ProductBasket>> productBaskets = new Dictionary<string, List<ProductBasket>>();

        partial void AddBasketFormServlets()
        {
            servlets[FormServlet] = BasketForm;
        }

        string BasketForm(Request r)
        {
            if (r.Session == null) return FormYes + "|Not logged in";
            string type = r.Named(FormType), name = r.Named(FormBasket).Trim(), product = r.Named(FormProduct);
            lock (productBaskets)
            {
                if (!productBaskets.TryGetValue(r.Session.LoginId, out var list)) productBaskets[r.Session.LoginId] = list = new List<ProductBasket>();
                string Row(ProductBasket b) => string.Join("|", r.Named(FormBranch), b.Member, type, b.Name, b.Product, b.Flags, b.Id);
                string Reply(string message, IEnumerable<ProductBasket> rows) =>
                    Ok + "|" + message + "|" + rows.Count() + "|" + type + (rows.Any() ? "~" + FormColumns + string.Concat(rows.Select(b => "~" + Row(b))) : "");
                if (type == FormList)
                    return Reply("Baskets", list.Where(b => product.Length == 0 || b.Product == product).ToList());
                if (type == FormNew && (name.Length == 0 || list.Any(b => b.Name == name && b.Product == product)))
                    return FormYes + "|" + (name.Length == 0 ? "The basket has no name" : "A basket " + name + " exists");
                var basket = type == FormNew ? new ProductBasket { Id = System.Threading.Interlocked.Increment(ref lastBasket), Name = name, Product = product, Member = r.Session.LoginId, Flags = r.Named(FormFlags) }
                    : list.FirstOrDefault(b => b.Name == name && (product.Length == 0 || b.Product == product));
                if (basket == null) return FormYes + "|No basket " + name;
                if (type == FormScrips)
                    return Reply("Basket " + name, new[] { basket }) + "~" + string.Join("|", FormScrip, FormUniqueId, FormMargin, FormAction, FormAllowed, FormFlags)
                        + string.Concat(basket.Scrips.Select(s => "~" + string.Join("|", s[0], s[1], s[2], 0, s[3], FormYes)));
                if (type == FormRemove)
                {
                    list.Remove(basket);
                    return Reply("Basket " + name + " deleted", new[] { basket });
                }
                if (type != FormNew && type != FormYes) return FormYes + "|Unknown request type " + type;
                int.TryParse(r.Named(FormCount), out int count);
                var scrips = Enumerable.Range(0, count).Select(i => new[] { r.Named(FormScrip + i), r.Named(FormUniqueId + i), r.Named(FormMargin + i), r.Named(FormAllowed + i), r.Named(FormAction + i) }).ToList();
                if (scrips.Any(s => s[0].Length == 0 || s[1].Length == 0)) return FormYes + "|Each scrip needs its name and unique id";
                foreach (var scrip in scrips)
                {
                    basket.Scrips.RemoveAll(s => s[1] == scrip[1]);
                    if (scrip[4] != FormDelete) basket.Scrips.Add(scrip.Take(4).ToArray());
                }
                if (type == FormNew) list.Add(basket);
                else if (scrips.Count > 0 && scrips.All(s => s[4] == FormDelete)) return FormSuccess;
                return Reply("Basket " + name + " saved", new[] { basket });
            }
        }
    }
}
