// The basket requests of the main program's basket windows: the user's baskets (a name and its
// scrips, each with its share of the basket in per cent) made, listed, loaded and deleted in the
// basket list (frmListBasket), and the basket order window's (frmAddBasketOrders) baskets, the
// quantities of a basket for an amount, and the placing of a basket as one order per scrip. Kept
// in memory per login id, from what the client sends. The baskets are of ZALVITRO equity, the
// exchange the basket list offers.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Constants;

namespace TradingServer
{
    class Basket
    {
        public long Id;
        public string Name;
        /// <summary>The scrips: token, symbol, share in per cent.</summary>
        public readonly List<string[]> Scrips = new List<string[]>();
    }

    partial class Server
    {
        readonly Dictionary<string, List<Basket>> baskets = new Dictionary<string, List<Basket>>();
        long lastBasket;

        /// <summary>The records 1 to 4 of a list reply for the basket lists: column names, types, widths, positions.</summary>
        static readonly string BasketLayout = General.BasketListHeader.Substring(General.BasketListHeader.IndexOf('~'));

        partial void AddBasketServlets()
        {
            servlets[General.UserBasketNameParams] = servlets[General.GetBasketNames] = BasketNames;
            servlets[General.UserBasketListParams] = BasketScrips;
            servlets[General.SaveUserBasketParams] = SaveBasket;
            servlets[General.DeleteUserBasketParams] = DeleteBasket;
            servlets[General.GetBasketOrderDetail] = BasketQuantities;
            servlets[General.PlaceBasketOrders] = PlaceBasket;
        }

        List<Basket> Baskets(Session session)
        {
            lock (baskets)
            {
                if (!baskets.TryGetValue(session.LoginId, out var list)) baskets[session.LoginId] = list = new List<Basket>();
                return list;
            }
        }

        Basket FindBasket(Request r, string id, string name)
        {
            lock (baskets) return Baskets(r.Session).FirstOrDefault(b => b.Id.ToString() == id || (id.Length == 0 && b.Name == name));
        }

        // The user's baskets, one record each (id | name | default flag) after four empty records,
        // which the windows skip; the server keeps no default baskets.
        string BasketNames(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            lock (baskets)
            {
                var list = Baskets(r.Session);
                return Ok + "|" + list.Count + " baskets|" + list.Count + "~~~~" + string.Concat(list.Select(b => "~" + b.Id + "|" + b.Name + "|" + General.FalseValue));
            }
        }

        // The scrips of a basket as a list (token, symbol, share).
        string BasketScrips(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            lock (baskets)
            {
                var basket = FindBasket(r, r.Named(General.BasketId), r.Named(General.BasketName));
                if (basket == null) return Failed + "|No basket " + r.Named(General.BasketName);
                return Ok + "||" + basket.Scrips.Count + "|3" + BasketLayout + string.Concat(basket.Scrips.Select(s => "~" + string.Join("|", s)));
            }
        }

        // A new basket (no id sent) under a name the user has not used, or the scrips of one the
        // user has, replaced; each scrip as token, symbol and share numbered from 0.
        string SaveBasket(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string id = r.Named(General.BasketId).Trim(), name = r.Named(General.BasketName).Trim();
            if (!int.TryParse(r.Named(General.ScriptCount), out int count) || count <= 0) return Failed + "|No scrips in the basket";
            var scrips = Enumerable.Range(0, count).Select(i => new[] { r.Named(General.TOKEN + i), r.Named(General.SYMBOL + i), r.Named(General.Weightage + i) }).ToList();
            if (scrips.Any(s => s[0].Length == 0 || !decimal.TryParse(s[2], NumberStyles.Number, CultureInfo.InvariantCulture, out decimal share) || share <= 0))
                return Failed + "|Each scrip needs its token and a share above zero";
            lock (baskets)
            {
                Basket basket;
                if (id.Length == 0)
                {
                    if (name.Length == 0) return Failed + "|The basket has no name";
                    if (Baskets(r.Session).Any(b => b.Name == name)) return Failed + "|A basket " + name + " exists";
                    basket = new Basket { Id = ++lastBasket, Name = name };
                    Baskets(r.Session).Add(basket);
                }
                else if ((basket = FindBasket(r, id, name)) == null) return Failed + "|No basket " + name;
                basket.Scrips.Clear();
                basket.Scrips.AddRange(scrips);
                return Ok + "|Basket " + basket.Name + " saved";
            }
        }

        string DeleteBasket(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            lock (baskets)
            {
                var basket = FindBasket(r, r.Named(General.BasketId), r.Named(General.BasketName));
                if (basket == null) return Failed + "|No basket " + r.Named(General.BasketName);
                Baskets(r.Session).Remove(basket);
                return Ok + "|Basket " + basket.Name + " deleted";
            }
        }

        // The basket's scrips for the amount sent: each scrip's share of the amount at its last
        // traded price, in whole shares (none where the scrip has not traded yet).
        string BasketQuantities(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            if (!decimal.TryParse(r.Named(BasketOrderEntryUnits), NumberStyles.Number, CultureInfo.InvariantCulture, out decimal amount) || amount <= 0)
                return Failed + "|No amount given";
            lock (baskets)
            {
                var basket = FindBasket(r, r.Named(OrderBean.f_BasketRefNo), r.Named(OrderBean.f_BasketName));
                if (basket == null) return Failed + "|No basket " + r.Named(OrderBean.f_BasketName);
                var rows = basket.Scrips.Select(s =>
                {
                    decimal price = market.Quote(General.EX_ZALVITRO_VALUE, s[0]).Last;
                    decimal share = decimal.Parse(s[2], CultureInfo.InvariantCulture);
                    long units = price == 0 ? 0 : (long)Math.Floor(amount * share / 100 / price);
                    return "~" + string.Join("|", s[0], s[1], s[2], Money(price), units);
                });
                return Ok + "||" + basket.Scrips.Count + "|5~Token|Symbol|Weightage|Price|" + OrderBean.f_Units + "~SRN|SLY|NRY|NRY|NRY~0|90|70|70|70~0|1|2|3|4" + string.Concat(rows);
            }
        }

        /// <summary>The name the basket order window sends the amount under (its Constants.BasketOrderEntry.f_Units).</summary>
        const string BasketOrderEntryUnits = "f_Units";

        // A basket order: the first scrip in the order's own fields, each later one as "symbol,
        // series,quantity^name," under the script detail field numbered from 2; one order is placed per
        // scrip, on the side, exchange, market and price sent, for the scrip's token in the basket
        // named. Every scrip is checked before any order is placed.
        string PlaceBasket(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            string side = r.Named(OrderBean.f_BuySellIndicator);
            if (side != General.BUY_VALUE && side != General.SELL_VALUE) return Failed + "|Buy or sell not given";
            if (!TryPrice(r.Named(OrderBean.f_Price), out decimal price)) return Failed + "|Invalid price";
            if (!int.TryParse(r.Named(OrderBean.f_TotalBasketOrders), out int count) || count <= 0) return Failed + "|No scrips in the basket order";
            var scrips = new List<string[]> { new[] { r.Named(OrderBean.f_Symbol), r.Named(OrderBean.f_Volume) } };
            for (int i = 2; i <= count; i++)
            {
                var detail = r.Named(OrderBean.f_ScriptDetail + i).Split(General.SCRIP_DETAILS_KEY_SEPARATOR[0])[0].Split(General.VALUES_DELIMITER[0]);
                scrips.Add(new[] { detail[0], detail.Length > 2 ? detail[2] : "" });
            }
            for (int i = 0; i < scrips.Count; i++)
                if (scrips[i][0].Length == 0 || !long.TryParse(scrips[i][1], out long quantity) || quantity <= 0)
                    return Failed + "|Scrip " + (i + 1) + " of the basket: symbol and a quantity above zero needed";
            Basket basket;
            lock (baskets) basket = FindBasket(r, "", r.Named(OrderBean.f_BasketName));
            var numbers = scrips.Select(s => market.Add(new Order
            {
                UserId = r.Session.UserId, Buy = side == General.BUY_VALUE, Quantity = long.Parse(s[1]), Price = price, Symbol = s[0],
                Token = basket?.Scrips.Where(b => b[1] == s[0]).Select(b => b[0]).FirstOrDefault() ?? s[0],
                Exchange = ExchangeId(r.Named(OrderBean.f_Destination)), Market = r.Named(OrderBean.f_Market), Segment = General.SGT_EQUITY_VALUE
            }).Number).ToList();
            return Ok + "|" + numbers.Count + " orders placed: " + string.Join(", ", numbers);
        }
    }
}
