// Stand-in for the trading servers' checks of an order that the order entry screens of
// 001_OrderEntry rely on: what the screens' own rules let through and an exchange refuses. A refused
// order comes back as "1|<reason>", which the order screens show.
using System;
using System.Globalization;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        partial void AddOrderEntryServlets()
        {
            foreach (var name in new[] { Orders.SERVLET_NAME_ADD_ORDER, OrderConstants.URL_ADD_ORDER, Orders.SERVLET_NAME_EDIT_ORDER, OrderConstants.URL_EDIT_ORDER })
            {
                var next = servlets[name];
                servlets[name] = r => OrderRefusal(r) ?? next(r);
            }
        }

        /// <summary>
        /// The reason an exchange refuses the order sent, or null: a limit or stop loss order needs a
        /// price, a stop loss order a trigger price on the right side of it (a buy triggers at or below
        /// its price, a sell at or above), and a disclosed quantity is at least a tenth of the quantity.
        /// </summary>
        static string OrderRefusal(Request r)
        {
            string type = r.Named(OrderBean.f_BookType).Trim().ToUpperInvariant();
            bool limit = type == General.ORDER_TYPE_LIMIT || type == General.ORDER_TYPE_LIMIT_VALUE || type == General.ORDER_TYPE_RL_VALUE;
            bool stopLoss = type == General.ORDER_TYPE_SL || type == General.ORDER_TYPE_SL_VALUE;
            bool stopLossMarket = type == General.ORDER_TYPE_SLM;
            decimal price = Number(r.Named(OrderBean.f_Price)), trigger = Number(r.Named(OrderBean.f_TriggerPrice));
            decimal quantity = Number(r.Named(OrderBean.f_Volume)), disclosed = Number(r.Named(OrderBean.f_DisclosedVolume));
            string side = r.Named(OrderBean.f_BuySellIndicator).Trim().ToUpperInvariant();
            bool buy = side == General.BUY_VALUE || side == General.BUY || side == "B";
            if ((limit || stopLoss) && price <= 0) return Failed + "|A limit order needs a price";
            if ((stopLoss || stopLossMarket) && trigger <= 0) return Failed + "|A stop loss order needs a trigger price";
            if (stopLoss && buy && trigger > price) return Failed + "|The trigger price of a buy stop loss order must not be above its price";
            if (stopLoss && !buy && trigger < price) return Failed + "|The trigger price of a sell stop loss order must not be below its price";
            if (disclosed > 0 && disclosed * 10 < quantity) return Failed + "|The disclosed quantity must be at least a tenth of the quantity";
            return null;
        }

        static decimal Number(string text) =>
            decimal.TryParse(text, NumberStyles.Number, CultureInfo.InvariantCulture, out decimal value) ? value : 0;
    }
}
