// The order book, trade book, net position, MTM and margin requests of 001_OrderEntry's books
// (frmListOrders, frmListTrades, frmListNetPosition, frmMTMPL, frmUserMarginDetail), answered from
// the orders and trades that the stand-in's market holds.
using System.Collections.Generic;
using System.Linq;
using Constants;

namespace TradingServer
{
    partial class Server
    {
        partial void AddBookServlets()
        {
            var orderBook = servlets[OrderConstants.URL_LIST_ORDER];
            servlets[OrderConstants.URL_LIST_ORDER] = r => WithStatus(orderBook(r), r.Named(OrderBean.f_Status));
        }

        /// <summary>The order book's status filter by the codes of its status table: 0 any, 1 pending, 2 part traded, 3 traded, 4 rejected, 5 cancelled.</summary>
        static readonly string[] StatusNames = { "", Market.Open, Market.PartlyTraded, Market.Traded, "REJECTED", Market.Cancelled };

        // The book's rows of the status asked for; the status record counts them (and the closing record).
        static string WithStatus(string book, string code)
        {
            var records = book.Split('~');
            if (!int.TryParse(code, out int index) || index <= 0 || index >= StatusNames.Length || records.Length < 6 || records[0].Split('|')[0] != Ok) return book;
            int column = System.Array.IndexOf(records[1].Split('|'), "STATUS");
            var rows = records.Skip(5).Take(records.Length - 6).Where(row => row.Split('|')[column] == StatusNames[index]).ToList();
            var status = records[0].Split('|');
            status[2] = (rows.Count + 1).ToString();
            return string.Join("~", new[] { string.Join("|", status) }.Concat(records.Skip(1).Take(4)).Concat(rows).Concat(new[] { "" }));
        }

        // A book's list: the list layout closed by one more record, which the books cut off
        // before they read the rows (the order book reads it apart as its totals: none here); the
        // row count of the status record counts it, as the books' conversion to stream messages
        // reads it.
        static string Book(string[] columns, string types, IEnumerable<string[]> rows)
        {
            var data = rows.ToList();
            string list = List(columns, types, data);
            int first = list.IndexOf('~');
            var status = list.Substring(0, first).Split('|');
            status[2] = (data.Count + 1).ToString();
            return string.Join("|", status) + list.Substring(first) + "~";
        }
    }
}
