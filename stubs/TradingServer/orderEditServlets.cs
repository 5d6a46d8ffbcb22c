// Stand-in for the trading servers' pre-edit of an order, which 001_OrderEntry's main window asks
// for when an order is to be changed (frmMDI.EditOrder, the handler of the books' modify): the
// order of the id sent, as a record the window reads by the order fields' names, tagged as an
// order's record.
using System.Linq;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        partial void AddOrderEditServlets()
        {
            servlets[Orders.SERVLET_NAME_PRE_EDIT_ORDER] = PreEditOrder;
        }

        // The client compares the record's tag with its own ORDER constant (frmMDI's), whose text
        // is that placeholder; the row follows the list's layout (columns in record 1, the row at 5).
        string PreEditOrder(Request r)
        {
            if (r.Session == null) return Failed + "|Not logged in";
            var order = market.Orders(r.Session.UserId).FirstOrDefault(o => o.Number == OrderNumber(r) && o.Pending > 0 && o.Status != Market.Cancelled);
            if (order == null) return Failed + "|No open order " + OrderNumber(r);
            var fields = new[]
            {
                new[] { OrderBean.f_Id, order.Number.ToString() }, new[] { OrderBean.f_OrderNumber, order.Number.ToString() }, new[] { OrderBean.f_RowState, "1" },
                new[] { OrderBean.f_Source, order.Exchange }, new[] { OrderBean.f_Market, order.Market }, new[] { OrderBean.f_Token, order.Token },
                new[] { OrderBean.f_Symbol, order.Symbol }, new[] { OrderBean.f_InstrumentType, order.Instrument }, new[] { OrderBean.f_BuySellIndicator, order.Buy ? General.BUY : General.SELL },
                new[] { OrderBean.f_Volume, order.Quantity.ToString() }, new[] { OrderBean.f_VolumeRemaining, order.Pending.ToString() }, new[] { OrderBean.f_Price, Money(order.Price) },
                new[] { OrderBean.f_USBackOfficeId, r.Session.LoginId }, new[] { OrderBean.f_UsId, r.Session.UserId.ToString() }, new[] { OrderBean.f_UsLoginId, r.Session.LoginId },
                new[] { OrderBean.f_ProClientIndicator, "1" }, new[] { OrderBean.f_Flags, "0" }, new[] { OrderBean.f_Field3, General.YESNO_N },
                new[] { OrderBean.f_BookType, General.ORDER_TYPE_RL_VALUE }   // the regular book: the stand-in keeps no other
            }.Concat(new[]
            {
                // What the window reads and the stand-in keeps none of: left blank.
                OrderBean.f_ExpiryDate, OrderBean.f_GoodTillDate, OrderBean.f_TriggerPrice, OrderBean.f_DisclosedVolume, OrderBean.f_AdminUsId,
                OrderBean.f_Remarks, OrderBean.f_Field1, OrderBean.f_IntuitionalClient, OrderBean.f_DeptSegment, OrderBean.f_Series, OrderBean.f_Segment,
                OrderBean.f_ParticipantType, OrderBean.f_Reason, OrderBean.f_Settlor, OrderBean.f_StrikePrice, OrderBean.f_OptionType, OrderBean.f_OpenClose
            }.Select(f => new[] { f, "" })).ToArray();
            var records = List(fields.Select(f => f[0]).ToArray(), new string('S', fields.Length), new[] { fields.Select(f => f[1]).ToArray() }).Split('~');
            records[0] = "ORDER";
            return string.Join("~", records);
        }
    }
}
